<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.btn_OpenPort = New System.Windows.Forms.Button()
        Me.cob_AvailablePorts = New System.Windows.Forms.ComboBox()
        Me.btn_RefreshAvailablePorts = New System.Windows.Forms.Button()
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.lst_RecordedValues = New System.Windows.Forms.ListBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.lbl_LastLevel = New System.Windows.Forms.Label()
        Me.lbl_DateTime = New System.Windows.Forms.Label()
        Me.ShowTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txt_screenshotLevel = New System.Windows.Forms.TextBox()
        Me.chk_OnlyOverXLevel = New System.Windows.Forms.CheckBox()
        Me.txt_ScreenshotDirectory = New System.Windows.Forms.TextBox()
        Me.chk_SaveScreenshots = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_OpenPort
        '
        Me.btn_OpenPort.Location = New System.Drawing.Point(237, 12)
        Me.btn_OpenPort.Name = "btn_OpenPort"
        Me.btn_OpenPort.Size = New System.Drawing.Size(73, 23)
        Me.btn_OpenPort.TabIndex = 0
        Me.btn_OpenPort.Text = "Open Port"
        Me.btn_OpenPort.UseVisualStyleBackColor = True
        '
        'cob_AvailablePorts
        '
        Me.cob_AvailablePorts.FormattingEnabled = True
        Me.cob_AvailablePorts.Location = New System.Drawing.Point(12, 12)
        Me.cob_AvailablePorts.Name = "cob_AvailablePorts"
        Me.cob_AvailablePorts.Size = New System.Drawing.Size(140, 21)
        Me.cob_AvailablePorts.TabIndex = 1
        '
        'btn_RefreshAvailablePorts
        '
        Me.btn_RefreshAvailablePorts.Location = New System.Drawing.Point(158, 12)
        Me.btn_RefreshAvailablePorts.Name = "btn_RefreshAvailablePorts"
        Me.btn_RefreshAvailablePorts.Size = New System.Drawing.Size(73, 23)
        Me.btn_RefreshAvailablePorts.TabIndex = 2
        Me.btn_RefreshAvailablePorts.Text = "Refresh"
        Me.btn_RefreshAvailablePorts.UseVisualStyleBackColor = True
        '
        'lst_RecordedValues
        '
        Me.lst_RecordedValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lst_RecordedValues.FormattingEnabled = True
        Me.lst_RecordedValues.Location = New System.Drawing.Point(12, 444)
        Me.lst_RecordedValues.Name = "lst_RecordedValues"
        Me.lst_RecordedValues.Size = New System.Drawing.Size(733, 56)
        Me.lst_RecordedValues.TabIndex = 3
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(13, 39)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(732, 399)
        Me.WebBrowser1.TabIndex = 4
        Me.WebBrowser1.Url = New System.Uri("https://www.lightningmaps.org/?lang=de#y=47.7751;x=12.9841;z=9;t=3;m=sat;r=0;s=0;o=0;b" & _
        "=;n=0;d=2;dl=2;dc=0;", System.UriKind.Absolute)
        '
        'lbl_LastLevel
        '
        Me.lbl_LastLevel.AutoSize = True
        Me.lbl_LastLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_LastLevel.Location = New System.Drawing.Point(342, 15)
        Me.lbl_LastLevel.Name = "lbl_LastLevel"
        Me.lbl_LastLevel.Size = New System.Drawing.Size(87, 16)
        Me.lbl_LastLevel.TabIndex = 5
        Me.lbl_LastLevel.Text = "Last Level="
        '
        'lbl_DateTime
        '
        Me.lbl_DateTime.AutoSize = True
        Me.lbl_DateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DateTime.Location = New System.Drawing.Point(460, 15)
        Me.lbl_DateTime.Name = "lbl_DateTime"
        Me.lbl_DateTime.Size = New System.Drawing.Size(51, 16)
        Me.lbl_DateTime.TabIndex = 6
        Me.lbl_DateTime.Text = "Time="
        '
        'ShowTimer
        '
        Me.ShowTimer.Enabled = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txt_screenshotLevel)
        Me.GroupBox1.Controls.Add(Me.chk_OnlyOverXLevel)
        Me.GroupBox1.Controls.Add(Me.txt_ScreenshotDirectory)
        Me.GroupBox1.Controls.Add(Me.chk_SaveScreenshots)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 493)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(732, 39)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'txt_screenshotLevel
        '
        Me.txt_screenshotLevel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_screenshotLevel.Location = New System.Drawing.Point(558, 13)
        Me.txt_screenshotLevel.Name = "txt_screenshotLevel"
        Me.txt_screenshotLevel.Size = New System.Drawing.Size(100, 20)
        Me.txt_screenshotLevel.TabIndex = 16
        Me.txt_screenshotLevel.Text = "1000"
        '
        'chk_OnlyOverXLevel
        '
        Me.chk_OnlyOverXLevel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_OnlyOverXLevel.AutoSize = True
        Me.chk_OnlyOverXLevel.Location = New System.Drawing.Point(445, 15)
        Me.chk_OnlyOverXLevel.Name = "chk_OnlyOverXLevel"
        Me.chk_OnlyOverXLevel.Size = New System.Drawing.Size(117, 17)
        Me.chk_OnlyOverXLevel.TabIndex = 15
        Me.chk_OnlyOverXLevel.Text = "Only, if level is over"
        Me.chk_OnlyOverXLevel.UseVisualStyleBackColor = True
        '
        'txt_ScreenshotDirectory
        '
        Me.txt_ScreenshotDirectory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_ScreenshotDirectory.Location = New System.Drawing.Point(339, 13)
        Me.txt_ScreenshotDirectory.Name = "txt_ScreenshotDirectory"
        Me.txt_ScreenshotDirectory.Size = New System.Drawing.Size(100, 20)
        Me.txt_ScreenshotDirectory.TabIndex = 14
        Me.txt_ScreenshotDirectory.Text = "C:\Screenshots"
        '
        'chk_SaveScreenshots
        '
        Me.chk_SaveScreenshots.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_SaveScreenshots.AutoSize = True
        Me.chk_SaveScreenshots.Location = New System.Drawing.Point(197, 15)
        Me.chk_SaveScreenshots.Name = "chk_SaveScreenshots"
        Me.chk_SaveScreenshots.Size = New System.Drawing.Size(149, 17)
        Me.chk_SaveScreenshots.TabIndex = 13
        Me.chk_SaveScreenshots.Text = "Save Screenshots under :"
        Me.chk_SaveScreenshots.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Free icons are from http://icons8.com"
        '
        'frm_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(757, 544)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lbl_DateTime)
        Me.Controls.Add(Me.lbl_LastLevel)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.lst_RecordedValues)
        Me.Controls.Add(Me.btn_RefreshAvailablePorts)
        Me.Controls.Add(Me.cob_AvailablePorts)
        Me.Controls.Add(Me.btn_OpenPort)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frm_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PotzBlitz Logger"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_OpenPort As System.Windows.Forms.Button
    Friend WithEvents cob_AvailablePorts As System.Windows.Forms.ComboBox
    Friend WithEvents btn_RefreshAvailablePorts As System.Windows.Forms.Button
    Friend WithEvents SerialPort As System.IO.Ports.SerialPort
    Friend WithEvents lst_RecordedValues As System.Windows.Forms.ListBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents lbl_LastLevel As System.Windows.Forms.Label
    Friend WithEvents lbl_DateTime As System.Windows.Forms.Label
    Friend WithEvents ShowTimer As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_screenshotLevel As System.Windows.Forms.TextBox
    Friend WithEvents chk_OnlyOverXLevel As System.Windows.Forms.CheckBox
    Friend WithEvents txt_ScreenshotDirectory As System.Windows.Forms.TextBox
    Friend WithEvents chk_SaveScreenshots As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
