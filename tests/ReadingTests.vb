Public Class ReadingTests
    <Fact>
    Public Sub OpenCloseAndRefreshSwitchThePort()
        Using detector As New Detector("/dev/ttyUSB90"), form = StartTests.CreateMainForm()
            form.Show()
            form.lst_RecordedValues.Items.Add("old row")
            Detector.OpenPort(form, "/dev/ttyUSB90")
            Assert.Equal("Close Port", form.btn_OpenPort.Text)
            ' Opening the port is expected to empty the list, so the "old row" added just before
            ' must be gone.
            Assert.Empty(form.lst_RecordedValues.Items)

            detector.Send("A0 03 E8 10")
            Assert.True(Detector.WaitFor(Function() form.lst_RecordedValues.Items.Count = 1))
            form.btn_OpenPort.PerformClick()
            Assert.Equal("Open Port", form.btn_OpenPort.Text)
            detector.Send("A0 00 05 80")
            ' WaitFor runs to its deadline when the condition never holds, so the one-second limit
            ' keeps this negative check short.
            Assert.False(Detector.WaitFor(Function() form.lst_RecordedValues.Items.Count > 1, 1))

            Detector.OpenPort(form, "/dev/ttyUSB90")
            ' The test expects a refresh to close an open port: the button returns to "Open Port"
            ' and the next frame adds no row.
            form.btn_RefreshAvailablePorts.PerformClick()
            Assert.Equal("Open Port", form.btn_OpenPort.Text)
            detector.Send("A0 00 05 80")
            ' Reopening emptied the list again, so any row here would come from the frame sent
            ' after the refresh.
            Assert.False(Detector.WaitFor(Function() form.lst_RecordedValues.Items.Count > 0, 1))
        End Using
    End Sub

    <Fact>
    Public Sub FramesBecomeRowsAndLabels()
        Using detector As New Detector("/dev/ttyUSB91"), form = StartTests.CreateMainForm()
            form.Show()
            Detector.OpenPort(form, "/dev/ttyUSB91")
            Dim rows = form.lst_RecordedValues.Items

            detector.Send("A0 03 E8 10")
            Assert.True(Detector.WaitFor(Function() rows.Count = 1))
            ' The two bytes after A0 give the level, high byte first, and the last byte gives the
            ' PWM: 03 E8 = 1000 and 10 = 16.
            Assert.Matches("^\d{4}\.\d\d\.\d\d \d\d:\d\d:\d\d Last record: \d+ seconds before\. Level=1000 PWM=16$", rows(0))
            Assert.Equal("Last Level= 1000", form.lbl_LastLevel.Text)

            ' A stray byte is dropped, and the second frame waits for its last two bytes.
            detector.Send("55 A0 00 05 80 A0 01")
            Assert.True(Detector.WaitFor(Function() rows.Count = 2))
            Assert.EndsWith("Level=5 PWM=128", rows(1))
            detector.Send("00 7F")
            Assert.True(Detector.WaitFor(Function() rows.Count = 3))
            ' The held-back A0 01 joins 00 7F: level 01 00 = 256 and PWM 7F = 127.
            Assert.EndsWith("Level=256 PWM=127", rows(2))
            Assert.Equal("Last Level= 256", form.lbl_LastLevel.Text)
            Assert.Matches("^Time= \d{4}\.\d\d\.\d\d \d\d:\d\d:\d\d$", form.lbl_DateTime.Text)
        End Using
    End Sub
End Class
