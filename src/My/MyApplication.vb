Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            ' The startup form is frmCheckPDF, or the form named by the first argument (tiff or
            ' frm_pdfSplitter), and closing it ends the application even if other forms remain open.
            Select Case If(CommandLineArgs.Count > 0, CommandLineArgs(0), "")
                Case "tiff" : Me.MainForm = My.Forms.tiff
                Case "frm_pdfSplitter" : Me.MainForm = My.Forms.frm_pdfSplitter
                Case Else : Me.MainForm = My.Forms.frmCheckPDF
            End Select
        End Sub

    End Class
End Namespace
