''' <summary>
''' Lists the machine's serial ports, opens the chosen one, and turns incoming bytes into level
''' readings shown in a list. DataReceived hands the work to the UI thread, where AddToArray appends
''' bytes to the shared buffer Array and cuts out 4-byte frames that begin with &amp;HA0. Each frame
''' becomes a Values entry stamped with the local time and the seconds since the previous reading.
''' The list and labels are then rebuilt, and when a reading arrived, SaveScreenshot may capture the
''' area of WebBrowser1 into a JPEG. Opening the port empties the buffer, the readings and the list.
''' </summary>
Public Class frm_Main
    Dim RXByte As Byte
    Public Structure PortBlitzValues
        Dim Level As Integer
        Dim PWM_Level As Integer
        Dim TDate As String
        Dim TTime As String
        Dim DeltaTime As String
    End Structure
    ''' <summary>
    ''' Readings received since the port was last opened, in arrival order.
    ''' </summary>
    Shared Values() As PortBlitzValues

    Private Sub frm_Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SerialPort.Dispose()
        SerialPort.Close()
    End Sub
    Private Sub frm_Main_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Text = Me.Text & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        Me.Text = Me.Text & " - " & My.Application.Info.Copyright & "  www.stormtools.example"
        GetAvailableComPorts()
    End Sub

    ''' <summary>
    ''' Closing here keeps the button caption truthful, since btn_OpenPort_Click uses that caption
    ''' as its open/closed state. With no ports, setting index 0 throws and the empty Catch leaves
    ''' nothing selected.
    ''' </summary>
    Public Sub GetAvailableComPorts()
        SerialPort.Dispose()
        SerialPort.Close()
        btn_OpenPort.Text = "Open Port"
        cob_AvailablePorts.Items.Clear()
        For Each sp As String In My.Computer.Ports.SerialPortNames
            cob_AvailablePorts.Items.Add(sp)
        Next
        Try
            cob_AvailablePorts.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btn_RefreshAvailablePorts_Click(sender As System.Object, e As System.EventArgs) Handles btn_RefreshAvailablePorts.Click
        GetAvailableComPorts()
    End Sub

    Private Sub btn_OpenPort_Click(sender As System.Object, e As System.EventArgs) Handles btn_OpenPort.Click
        If btn_OpenPort.Text = "Open Port" Then
            Try
                SerialPort.PortName = cob_AvailablePorts.SelectedItem
                SerialPort.Open()
                btn_OpenPort.Text = "Close Port"
                ' Drops leftover bytes of an unfinished frame so they cannot join the first frame
                ' of the new session.
                Array = {}
                Values = {}
                lst_RecordedValues.Items.Clear()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            SerialPort.Close()
            btn_OpenPort.Text = "Open Port"
        End If
    End Sub
    Private Sub SerialPort_DataReceived(sender As System.Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort.DataReceived
        If Me.InvokeRequired Then
            ' DataReceived runs on a worker thread. BeginInvoke moves the work to the UI thread, so
            ' controls, Array and Values are only touched there and calls run one at a time.
            Me.BeginInvoke(Sub() If SerialPort.IsOpen Then AddToArray())
        Else
            AddToArray()
        End If
    End Sub
    ''' <summary>
    ''' Received bytes not yet consumed; up to three bytes of an incomplete frame may wait here
    ''' between events.
    ''' </summary>
    Shared Array() As Byte = {}
    Shared LastLevel As String = " "
    Shared LastDate As String = " "
    Shared LastTime As String = " "

    ''' <summary>
    ''' Seconds since midnight of the previous reading; it starts at 0.
    ''' </summary>
    Shared LastLogTime As UInteger
    Shared CurrentLogTime As UInteger

    Public Sub AddToArray()

        Dim BytesToRead As Integer = SerialPort.BytesToRead
        ' With zero bytes waiting, the array has upper bound -1 and the copy loop below does not
        ' run.
        Dim ReceivedBytes(BytesToRead - 1) As Byte
        SerialPort.Read(ReceivedBytes, 0, BytesToRead)

        For a = 0 To UBound(ReceivedBytes)
            ExpandArray(Of Byte)(Array)
            Array(UBound(Array)) = ReceivedBytes(a)
        Next

        Dim NewReading As Boolean = False
        ' A frame is &HA0, level high byte, level low byte, PWM byte; nothing is inspected until
        ' four bytes exist, so a frame split across events waits for its tail.
        Do While Array.Count >= 4

            Dim Command As Byte = Array(0)

            If Command = &HA0 Then
                NewReading = True
                ExpandArray(Of PortBlitzValues)(Values)
                ' For bytes A0 01 2C 7F, Level is 1*256+44 = 300 and the next line sets PWM to
                ' 127.
                Values(UBound(Values)).Level = Array(1) * 256 + Array(2)
                LastLevel = Values(UBound(Values)).Level
                Values(UBound(Values)).PWM_Level = Array(3)
                Values(UBound(Values)).TDate = Date.Now.Year & "." & Me.CorrectTo00(Date.Now.Month) & "." & Me.CorrectTo00(Date.Now.Day)
                LastDate = Values(UBound(Values)).TDate
                Values(UBound(Values)).TTime = Me.CorrectTo00(Date.Now.Hour) & ":" & Me.CorrectTo00(Date.Now.Minute) & ":" & Me.CorrectTo00(Date.Now.Second)
                LastTime = Values(UBound(Values)).TTime
                ' Seconds since midnight, e.g. 14:05:09 gives 50709.
                CurrentLogTime = (Date.Now.Hour) * 3600 + Date.Now.Minute * 60 + Date.Now.Second
                If CurrentLogTime >= LastLogTime Then
                    Values(UBound(Values)).DeltaTime = CurrentLogTime - LastLogTime
                Else
                    Values(UBound(Values)).DeltaTime = CurrentLogTime + 86400UI - LastLogTime
                End If
                LastLogTime = CurrentLogTime

                RemoveAt(Of Byte)(Array, 0)
                RemoveAt(Of Byte)(Array, 0)
                RemoveAt(Of Byte)(Array, 0)
                RemoveAt(Of Byte)(Array, 0)
            Else
                ' A byte that cannot start a frame is dropped alone, so parsing realigns on the
                ' next &HA0.
                RemoveAt(Of Byte)(Array, 0)
            End If
        Loop

        ' The list is rebuilt in full each time, and the labels end up showing the last reading.
        If Not IsNothing(Values) Then
            lst_RecordedValues.BeginUpdate()
            lst_RecordedValues.Items.Clear()
            For a = 0 To UBound(Values)
                lst_RecordedValues.Items.Add(Values(a).TDate & " " & Values(a).TTime & " Last record: " & Values(a).DeltaTime & " seconds before. Level=" & Values(a).Level & " PWM=" & Values(a).PWM_Level)
                lbl_LastLevel.Text = "Last Level= " & Values(a).Level
                lbl_DateTime.Text = "Time= " & Values(a).TDate & " " & Values(a).TTime
            Next
            ' Selecting the last item scrolls the newest reading into view.
            lst_RecordedValues.SelectedIndex = lst_RecordedValues.Items.Count - 1
            lst_RecordedValues.EndUpdate()
            ' Only calls that decoded at least one frame trigger a capture, named after the latest
            ' reading.
            If NewReading Then SaveScreenshot()
        End If
    End Sub


    ''' <summary>
    ''' Adds one default slot at the end; Nothing first becomes an empty array, so it grows to one
    ''' element.
    ''' </summary>
    Sub ExpandArray(Of T)(ByRef Items() As T)
        If IsNothing(Items) Then
            ReDim Items(-1)
        End If
        ReDim Preserve Items(UBound(Items) + 1)
    End Sub

    Sub RemoveAt(Of T)(ByRef a As T(), ByVal index As Integer)
        ' Shifts everything after index one place left, then the last slot is trimmed, e.g.
        ' {A0,01,2C,7F} with index 0 becomes {01,2C,7F}.
        Array.Copy(a, index + 1, a, index, UBound(a) - index)
        ReDim Preserve a(UBound(a) - 1)
    End Sub

    Public Function CorrectTo00(ByVal Without00 As String) As String
        ' Pads one character to two, so 7 becomes "07"; longer text is unchanged.
        If Len(Without00) < 2 Then
            Return "0" & Without00
        Else
            Return Without00
        End If
    End Function


    Private Sub ShowTimer_Tick(sender As System.Object, e As System.EventArgs) Handles ShowTimer.Tick
        ' Keeps the screenshot settings usable only while saving is on; the level box also needs
        ' the threshold option.
        txt_ScreenshotDirectory.Enabled = chk_SaveScreenshots.Checked
        chk_OnlyOverXLevel.Enabled = chk_SaveScreenshots.Checked
        txt_screenshotLevel.Enabled = chk_SaveScreenshots.Checked And chk_OnlyOverXLevel.Checked
    End Sub


    Public Sub SaveScreenshot()
        ' Colons become underscores because Windows file names cannot contain them.
        Dim Filename As String = LastDate & " " & RemoveColons(LastTime) & " Level " & LastLevel & ".jpg"
        Filename = IO.Path.Combine(txt_ScreenshotDirectory.Text, Filename)


        If chk_SaveScreenshots.Checked = False Then Exit Sub
        If My.Computer.FileSystem.DirectoryExists(txt_ScreenshotDirectory.Text) = False Then My.Computer.FileSystem.CreateDirectory(txt_ScreenshotDirectory.Text)
        If chk_OnlyOverXLevel.Checked = True Then
            ' Val reads the leading number in the text; text with no number gives 0, so any
            ' positive level passes.
            If Values(UBound(Values)).Level > Val(txt_screenshotLevel.Text) Then CreateScreenshot(WebBrowser1, Filename)
        Else
            CreateScreenshot(WebBrowser1, Filename)
        End If
    End Sub

    Private Sub CreateScreenshot(ByVal Control As Control, ByVal Filename As String)
        Using bmp As New Bitmap(Control.Width, Control.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                ' Copies screen pixels at the control's position, so whatever covers it on screen
                ' is captured too.
                g.CopyFromScreen(Control.PointToScreen(New Point(0, 0)), New Point(0, 0), New Size(Control.Width, Control.Height))
            End Using

            bmp.Save(Filename, System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    Public Function RemoveColons(ByVal Value As String) As String
        Return Value.Replace(":", "_")
    End Function

End Class
