''' <summary>
''' Builds the main window the way the program's startup does, then checks the window title and that
''' the port list holds the system's serial port names in the same order.
''' </summary>
Public Class StartTests
    ' Makes the main window the way the program's start does: My.Application's OnCreateMainForm.
    Friend Shared Function CreateMainForm() As frm_Main
        Dim application As New Global.PotzBlitz_Logger.My.MyApplication()
        ' OnCreateMainForm is not public, so it is found by reflection with NonPublic flags and
        ' invoked to set MainForm.
        application.GetType().GetMethod("OnCreateMainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(application, Nothing)
        ' MainForm is read back through reflection with both public and non-public flags.
        Return application.GetType().GetProperty("MainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(application)
    End Function

    <Fact>
    Public Sub WindowLoadsWithTitleAndPortList()
        Using form = CreateMainForm()
            form.Show()
            Assert.StartsWith("PotzBlitz Logger", form.Text)
            Assert.Equal(My.Computer.Ports.SerialPortNames, form.cob_AvailablePorts.Items.Cast(Of String)())
        End Using
    End Sub
End Class
