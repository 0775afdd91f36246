Namespace My
    ' The program starts with FrmMdi and ends when it closes.
    Partial Friend Class MyApplication
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            ' False lets several copies of the program run at the same time.
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            ' User-scoped My.Settings values changed while running are written back when the
            ' program exits.
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            ' This is FrmMdi's default instance, so code elsewhere that names FrmMdi reaches this
            ' same window.
            Me.MainForm = Global.得实票据通.FrmMdi
        End Sub
    End Class
End Namespace
