Imports System.IO
Imports ElveVel.My

''' <summary>The program as it is started, its log and its saved settings.</summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithTrayIconPopupsAndJournal()
        UI(Sub()
               ' These checks cover the main window: its title starts with the name and version,
               ' the tray icon is visible and has an icon, at least one FrmPopup is open, and the
               ' log group follows the ShowLog setting.
               Assert.StartsWith("ElveVel V1.03", Main.Text)
               Assert.True(Main.NI.Visible)
               Assert.NotNull(Main.NI.Icon)
               Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is FrmPopup)
               Assert.Equal(Settings.ShowLog, Main.GPLog.Visible)
           End Sub)
    End Sub

    <Fact>
    Public Sub ExeStartsFromItsSettingsAnnouncesLogsAndStaysSingle()
        ' The program's exe is taken from the test's own base directory.
        Dim lExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ElveVel.exe")
        ' A new HOME for each run makes the settings and the log come only from what this test
        ' writes.
        Dim lHome As String = Path.Combine(Path.GetTempPath(), "ElveVel-" & Guid.NewGuid.ToString("N"))
        Dim lPort As Integer = FreePort()
        ' The settings folder name ends in the lowercase hex SHA1 of the exe's file URL, so the
        ' user.config written below is the one the started program reads.
        Dim lHash As String = String.Concat(Security.Cryptography.SHA1.Create.ComputeHash(Text.Encoding.UTF8.GetBytes("file://" & lExe)).Select(Function(b) b.ToString("x2")))
        Dim lDir As String = Path.Combine(lHome, ".local", "share", "ElveVel")
        Directory.CreateDirectory(Path.Combine(lDir, "ElveVel.exe_Url_" & lHash))
        File.WriteAllText(Path.Combine(lDir, "ElveVel.exe_Url_" & lHash, "user.config"), String.Format(
            "<?xml version=""1.0"" encoding=""utf-8""?><configuration><configSections><sectionGroup name=""userSettings"" type=""System.Configuration.UserSettingsGroup, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">" &
            "<section name=""ElveVel.My.MySettings"" type=""System.Configuration.ClientSettingsSection, System, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"" requirePermission=""false"" /></sectionGroup></configSections>" &
            "<userSettings><ElveVel.My.MySettings><setting name=""IPListen"" serializeAs=""String""><value>127.0.0.1</value></setting><setting name=""PortListen"" serializeAs=""String""><value>{0}</value></setting>" &
            "<setting name=""Pseudo"" serializeAs=""String""><value>Zoe</value></setting><setting name=""SoundMsg"" serializeAs=""String""><value>{1}</value></setting>" &
            "</ElveVel.My.MySettings></userSettings></configuration>", lPort, Path.Combine(lHome, "absent.wav")))
        Dim lLog As String = Path.Combine(lDir, "ElveVel.log")
        ' The peer sits on the program's port and sees what the program sends there at start.
        Using lNet As New Peer(lPort)
            Dim lFirst As Diagnostics.Process = StartExe(lExe, lHome)
            Dim lSecond As Diagnostics.Process = Nothing
            Try
                ' At start the program announces Zoe as a new pseudo (type 2 with an empty old
                ' pseudo), then asks who is there with a type 0 question on *.
                Assert.True(lNet.Receives(Datagram(2, "", "Zoe")))
                Assert.True(lNet.Receives(Datagram(0, "*")))
                Assert.Contains("Ouverture du journal : ElveVel 1.03", ReadLog(lLog))
                ' The second copy must quit within 30 s and log that a new instance was started,
                ' while the first copy keeps running.
                lSecond = StartExe(lExe, lHome)
                Assert.True(lSecond.WaitForExit(30000))
                Assert.True(WaitFor(Function() ReadLog(lLog).Contains("Démarrage d'une nouvelle instance")))
                Assert.False(lFirst.HasExited)
                ' A message plays the message sound: its file is gone, so the built-in sound stands in.
                lNet.Dispose()
                ' This type 3 message from Bob to Zoe makes the program play its message sound;
                ' the sound file is missing, so the program logs a LoadSound exception.
                Dim lMsg() As Byte = Datagram(3, "Bob", "Zoe", "x")
                Using lBob As New UdpClient
                    lBob.Send(lMsg, lMsg.Length, New IPEndPoint(IPAddress.Loopback, lPort))
                End Using
                ' False here means the first copy was still running 3 s after the failed sound
                ' load.
                Assert.False(lFirst.WaitForExit(3000))
                Assert.Contains("Exception LoadSound", ReadLog(lLog))
            Finally
                ' Both copies are killed in Finally so that none of them outlives a failed
                ' assertion; lSecond can still be Nothing.
                For Each lProcess As Diagnostics.Process In {lFirst, lSecond}
                    If lProcess IsNot Nothing AndAlso Not lProcess.HasExited Then lProcess.Kill()
                Next
                lFirst.WaitForExit(5000)
            End Try
        End Using
        ' The temporary HOME, with its settings and log, is removed only after the processes have
        ' stopped.
        Directory.Delete(lHome, True)
    End Sub

    Private Function StartExe(pExe As String, pHome As String) As Diagnostics.Process
        ' The exe runs under mono, with its path quoted in case it contains spaces.
        ' UseShellExecute must be False for EnvironmentVariables to apply.
        Dim lInfo As New Diagnostics.ProcessStartInfo("mono", """" & pExe & """") With {.UseShellExecute = False}
        lInfo.EnvironmentVariables("HOME") = pHome
        ' Removing XDG_DATA_HOME makes the data folder come from HOME, as .local/share.
        lInfo.EnvironmentVariables.Remove("XDG_DATA_HOME")
        Return Diagnostics.Process.Start(lInfo)
    End Function

    Private Function ReadLog(pLog As String) As String
        ' A log that does not exist yet reads as empty, so the polling callers keep waiting
        ' instead of failing.
        If Not File.Exists(pLog) Then Return ""
        ' FileShare.ReadWrite lets the test read the log while the program still holds it open for
        ' writing.
        Using lReader As New StreamReader(New FileStream(pLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return lReader.ReadToEnd
        End Using
    End Function

    <Fact>
    Public Sub SettingsAtTheirDefaultAreSavedWithTheirValue()
        ' From a new user.config: every setting but one still holds its default. Mono writes no
        ' file for a save with nothing changed, so a changed value makes the first one.
        Dim lSettings As New MySettings
        lSettings.IPTTL = 34
        lSettings.Save()
        ' The newest user.config under LocalApplicationData is the one this save just wrote.
        Dim lFile As String = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", SearchOption.AllDirectories).OrderBy(Function(f) File.GetLastWriteTimeUtc(f)).Last
        ' Deleting the file makes the next save start a fresh user.config.
        File.Delete(lFile)
        lSettings = New MySettings
        lSettings.IPTTL = 33
        lSettings.Save()
        ' Every setting written to the file is read into a map from its name to its trimmed value.
        ' The defaults IPListen and PortListen must be there too, not only the changed IPTTL.
        Dim lSaved = XDocument.Load(lFile).Descendants("setting").ToDictionary(Function(e) e.Attribute("name").Value, Function(e) e.Element("value").Value.Trim)
        Assert.Equal("33", lSaved("IPTTL"))
        Assert.Equal("255.255.255.255", lSaved("IPListen"))
        Assert.Equal("7000", lSaved("PortListen"))
    End Sub

    <Fact>
    Public Sub LogIsOpenedAtStartupAndClosedAtShutdown()
        Dim lLog As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ElveVel", "ElveVel.log")
        ' OnStartup and OnShutdown are protected members of the framework base class, so
        ' reflection calls them on the running application with an empty command line.
        Dim lFlags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim lBase As Type = GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase)
        Try
            lBase.GetMethod("OnStartup", lFlags).Invoke(MyProject.Application, {New Microsoft.VisualBasic.ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)({}))})
            lBase.GetMethod("OnShutdown", lFlags).Invoke(MyProject.Application, Nothing)
        Finally
            ' Startup reads the machine's network state; the other tests need it up.
            NetworkAvailable = True
            Online()
        End Try
        ' The log may hold earlier runs, so the newest Ouverture line is the one this startup
        ' wrote, and the closing line must be the last line of the file.
        Dim lLines() As String = ReadLog(lLog).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Contains("Ouverture du journal : ElveVel 1.03", lLines.Last(Function(l) l.Contains("Ouverture")))
        Assert.Contains("Fermeture du journal", lLines.Last)
    End Sub

    <Fact>
    Public Sub UnhandledExceptionIsLoggedAndTheUserMayQuit()
        ' The framework hands each exception on with ExitApplication set: the user's answer decides.
        Dim lRaise As Reflection.MethodInfo = GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase).GetMethod("OnUnhandledException", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' No comes first and Yes second. Each args object starts with ExitApplication True, so
        ' False after No shows that the answer cleared it.
        For Each lAnswer As DialogResult In {DialogResult.No, DialogResult.Yes}
            Dim lArgs As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, New InvalidOperationException("Essai"))
            Dim lDone As Boolean = False
            ' The raise blocks until the question dialog is answered, so it runs through
            ' ClickLater while this thread finds the dialog and sets its DialogResult.
            ClickLater(Sub()
                           lRaise.Invoke(MyProject.Application, {lArgs})
                           lDone = True
                       End Sub)
            Dim lAsk As Form = Dialog()
            UI(Sub() lAsk.DialogResult = lAnswer)
            Assert.True(WaitFor(Function() lDone))
            Assert.Equal(lAnswer = DialogResult.Yes, lArgs.ExitApplication)
        Next
        Assert.Contains("Exception non gérée : System.InvalidOperationException: Essai", Journal())
        ' A disposed object is only logged, and the program goes on.
        Dim lDisposed As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, New ObjectDisposedException("Essai"))
        ' An ObjectDisposedException reaches the handler with ExitApplication True and leaves it
        ' False, without any dialog to answer.
        UI(Sub() lRaise.Invoke(MyProject.Application, {lDisposed}))
        Assert.False(lDisposed.ExitApplication)
    End Sub
End Class
