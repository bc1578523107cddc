Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
            AddHandler Global.System.Windows.Forms.Application.Idle, AddressOf EndWhenMainFormIsGone
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.jp.pelrora.LabelPrintClient.K01P02V01.Frm420107K01P02V01
        End Sub

        ''' <summary>
        ''' Mono's modal loop takes the quit message of an Application.Exit called inside a dialog, and
        ''' this loop, its main form disposed by that exit, would wait on with no window: it ends here.
        ''' </summary>
        Private Sub EndWhenMainFormIsGone(ByVal sender As Object, ByVal e As Global.System.EventArgs)
            If Me.MainForm IsNot Nothing AndAlso Me.MainForm.IsDisposed Then
                Me.ApplicationContext.MainForm = Nothing
                Global.System.Windows.Forms.Application.ExitThread()
            End If
        End Sub

    End Class

End Namespace
