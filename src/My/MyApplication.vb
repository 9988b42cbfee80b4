' Hooks the application's lifecycle events to keep a log open for the program's run and to track
' whether the network is reachable. Startup opens the log, sets NetworkAvailable from the current
' state and registers settings handlers, and NetworkAvailabilityChanged keeps that flag current
' afterwards. Unhandled exceptions are logged, and the program keeps running unless the user
' chooses to quit. A second launch only brings the main form back, and Shutdown closes the log.
Imports LanvoZo
Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
            NHLog.NHLog.AddLog("Application", "Changement réseau : Accessible {0}", e.IsNetworkAvailable, NHLog.NHLog.EPrio.Info)
            NetworkAvailable = e.IsNetworkAvailable
        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
            NHLog.NHLog.CloseLog(True, 0, "")
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup


            ' The log is created before the first AddLog below, so that every later entry from
            ' these handlers has a log to write to.
            NHLog.NHLog.CreateLog("ElveVel", "1.03", "Communication sur le réseau")

            ' Initialise les variables et les événements
            NetworkAvailable = My.Computer.Network.IsAvailable
            NHLog.NHLog.AddLog("Application", "NetworkAvailable : {0}", NetworkAvailable, NHLog.NHLog.EPrio.Info)
            ' Mono's runtime never raises Me.NetworkAvailabilityChanged: System.Net's event is handed on.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then AddHandler Net.NetworkInformation.NetworkChange.NetworkAvailabilityChanged, Sub(s, a) MyApplication_NetworkAvailabilityChanged(s, New Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs(a.IsAvailable))

            AddHandler My.Settings.SettingChanging, AddressOf Setting_SettingChanging
            AddHandler My.Settings.SettingsLoaded, AddressOf Setting_SettingsLoaded

        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            NHLog.NHLog.AddLog("Application", "Exception non gérée : {0}", e.Exception, NHLog.NHLog.EPrio.Error)
            ' The framework's default is to exit: only the user's Yes below ends the program.
            e.ExitApplication = False
            ' An ObjectDisposedException is logged but shows no prompt, and since ExitApplication
            ' is already False, the program carries on.
            If TypeOf e.Exception Is ObjectDisposedException Then Exit Sub
            ' Button2 (No) is the default button, so pressing Enter keeps the program running.
            If MessageBox.Show("Exception non gérée dans l'application, voulez-vous arrêter le programme ?" & vbNewLine & e.Exception.ToString & vbNewLine & "Si le problème persiste, envoyez la capture d'écran ou le fichier journal à l'auteur (support@mail.example Fr/En)", "ElveVel", MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then e.ExitApplication = True
        End Sub

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            NHLog.NHLog.AddLog("Application", "Démarrage d'une nouvelle instance", NHLog.NHLog.EPrio.Info)

            ' Setting Normal restores a minimized main form before Show displays it; the new
            ' instance's command line is not used.
            My.Forms.FrmPrinc.WindowState = FormWindowState.Normal
            My.Forms.FrmPrinc.Show()
        End Sub

    End Class
End Namespace
