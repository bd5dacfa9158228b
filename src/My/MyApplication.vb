Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(AuthenticationMode.Windows)
            ' A second launch does not start a new instance; it raises StartupNextInstance in the
            ' instance that is already running.
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            ' Settings are not saved automatically when the application closes.
            Me.SaveMySettingsOnExit = False
            ' The process ends when the main form closes, even if other forms are still open.
            Me.ShutdownStyle = ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ScreenSaverLockSchduler.frmMain
        End Sub

        '******************************************************************************
        '二重起動されているかを知らせる
        '******************************************************************************
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            ' The title in this warning comes from the assembly information.
            MessageBox.Show(Me.Info.Title & "は既に起動しています。", _
            "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Sub
    End Class

End Namespace
