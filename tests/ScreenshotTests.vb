''' <summary>
''' Checks screenshot saving on the main window. With saving on, a full reading writes a JPEG named
''' after its row's timestamp and level into a folder that did not exist before. With the level
''' filter on, only readings above the given number are saved. Folder is a fresh temporary path for
''' each instance, and xUnit makes a new instance for each test. The saving tests delete the folder
''' when they end, and a third test checks that the option fields enable with their checkboxes.
''' </summary>
Public Class ScreenshotTests
    ''' <summary>
    ''' The random Guid part keeps the folder from existing beforehand, so its appearance shows the
    ''' program created it.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "shots-" & Guid.NewGuid().ToString())

    ' Opens the window on a detector stand-in with "Save Screenshots under :" checked for Folder.
    Private Function OpenSavingForm(port As String) As frm_Main
        Dim form = StartTests.CreateMainForm()
        form.Show()
        form.chk_SaveScreenshots.Checked = True
        form.txt_ScreenshotDirectory.Text = Folder
        Detector.OpenPort(form, port)
        Return form
    End Function

    <Fact>
    Public Sub ReadingSavesJpegNamedAfterItInNewFolder()
        Using detector As New Detector("/dev/ttyUSB92"), form = OpenSavingForm("/dev/ttyUSB92")
            ' A partial first frame is no reading yet, so nothing is saved until the rest arrives.
            detector.Send("A0 03")
            ' Only the first two frame bytes have arrived, so no reading has been saved and the
            ' folder must still be missing.
            Assert.False(Detector.WaitFor(Function() IO.Directory.Exists(Folder), 1))
            detector.Send("E9 10")
            Assert.True(Detector.WaitFor(Function() form.lst_RecordedValues.Items.Count = 1))
            ' The row starts with the 19-character "yyyy.MM.dd HH:mm:ss" stamp; the expected file
            ' name carries it with colons turned into underscores.
            Dim stamp = form.lst_RecordedValues.Items(0).ToString().Substring(0, 19).Replace(":", "_")
            Dim file = Assert.Single(IO.Directory.GetFiles(Folder))
            ' Bytes 03 E9 give level 1001, which appears in the name.
            Assert.Equal(stamp & " Level 1001.jpg", IO.Path.GetFileName(file))
            Using picture = Image.FromFile(file)
                Assert.Equal(Imaging.ImageFormat.Jpeg, picture.RawFormat)
            End Using
        End Using
        IO.Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub LevelFilterSavesOnlyAboveTheNumber()
        Using detector As New Detector("/dev/ttyUSB93"), form = OpenSavingForm("/dev/ttyUSB93")
            form.chk_OnlyOverXLevel.Checked = True
            form.txt_screenshotLevel.Text = "1000"
            detector.Send("A0 03 E8 10")
            Assert.True(Detector.WaitFor(Function() form.lst_RecordedValues.Items.Count = 1))
            ' A level of 1000 equals the filter number, and only levels above it are saved, so no
            ' file is written yet.
            Assert.Empty(IO.Directory.GetFiles(Folder))
            detector.Send("A0 03 E9 10")
            Assert.True(Detector.WaitFor(Function() form.lst_RecordedValues.Items.Count = 2))
            Assert.EndsWith(" Level 1001.jpg", Assert.Single(IO.Directory.GetFiles(Folder)))
        End Using
        IO.Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub OptionFieldsFollowTheirCheckboxes()
        Using form = StartTests.CreateMainForm()
            form.Show()
            ' The lambda reads the three Enabled flags again on every WaitFor poll, in the order
            ' directory, filter checkbox, level box.
            Dim states = Function() {form.txt_ScreenshotDirectory.Enabled, form.chk_OnlyOverXLevel.Enabled, form.txt_screenshotLevel.Enabled}
            form.chk_OnlyOverXLevel.Checked = True
            ' With saving unchecked, all three fields stay disabled even though the level filter
            ' is checked.
            Assert.True(Detector.WaitFor(Function() states().SequenceEqual({False, False, False})))
            form.chk_SaveScreenshots.Checked = True
            Assert.True(Detector.WaitFor(Function() states().SequenceEqual({True, True, True})))
            form.chk_OnlyOverXLevel.Checked = False
            ' The level box follows the filter checkbox only while saving is on.
            Assert.True(Detector.WaitFor(Function() states().SequenceEqual({True, True, False})))
        End Using
    End Sub
End Class
