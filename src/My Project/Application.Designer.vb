Namespace My

    ''' <summary>
    ''' The program's start: TFT26Frm is the main form; started with the argument "dali" it opens
    ''' masterFrm instead. Both are the default instances that the other forms reach through My.Forms.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            If Me.CommandLineArgs.Contains("dali") Then
                Me.MainForm = Global.TFT26PageSetting.masterFrm
            Else
                Me.MainForm = Global.TFT26PageSetting.TFT26Frm
            End If
        End Sub
    End Class
End Namespace
