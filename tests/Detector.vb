<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the detector stand-in (stubs/detector.sh) on a port of its own and sends it lines of hex.
Friend Class Detector
    Implements IDisposable
    Private ReadOnly Script As Process

    Public Sub New(port As String)
        Script = Process.Start(New ProcessStartInfo("bash", "detector.sh " & port) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardError = True,
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
        Script.StandardError.ReadLine()
    End Sub

    Public Sub Send(line As String)
        Script.StandardInput.WriteLine(line)
        Script.StandardInput.Flush()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Script.StandardInput.Close()
        Script.WaitForExit()
    End Sub

    ' Chooses the port in the window's list and opens it with the Open Port button.
    Public Shared Sub OpenPort(form As frm_Main, port As String)
        form.btn_RefreshAvailablePorts.PerformClick()
        form.cob_AvailablePorts.SelectedItem = port
        form.btn_OpenPort.PerformClick()
    End Sub

    ' Pumps the window's messages, so that readings reach it, until the condition holds.
    Public Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 5) As Boolean
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return condition()
    End Function
End Class
