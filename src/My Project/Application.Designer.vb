Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PotzBlitz_Logger.frm_Main
        End Sub
    End Class
End Namespace
