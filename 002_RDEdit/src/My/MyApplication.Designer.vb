Option Strict On
Option Explicit On

Imports RDEdit.LayerBR.BDO.Cache
Imports RDEdit.LayerBR.BDO.Einstellung

Namespace My

    Partial Friend Class MyApplication

        Private objCacheBDO As CacheBDO = CacheBDO.Instance
        Private objEinstellungBDO As EinstellungBDO = EinstellungBDO.Instance

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.frmHaupt
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            objCacheBDO.Fehlerbericht.showReport(e, objEinstellungBDO, objEinstellungBDO.GetType)
            End
        End Sub

    End Class

End Namespace
