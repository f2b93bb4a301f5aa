Namespace My

    ''' <summary>
    ''' Starts frmMain; with the argument /langmerge it starts the language merge tool instead.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            If Me.CommandLineArgs.Contains("/langmerge") Then
                Me.MainForm = Global.HeicConverter.My.Forms.frmLangMerge
            Else
                Me.MainForm = Global.HeicConverter.My.Forms.frmMain
            End If
        End Sub
    End Class

End Namespace
