' Runs the installer end to end on the UI thread and checks what it leaves behind: folders,
' registry keys, shortcuts, settings and the arguments of the programs it starts. The constructor
' serves both downloads from a local HTTP server, points the FrameworkUrl and SherpaUrl settings
' at it and clears what an earlier install left, and Dispose stops the server. Other tests cover a
' failed download, an upgrade of an old sample list, ending running processes when Form1 opens,
' and the restart question on Finished, which depends on the shared Form1.FrameInstalled.
Imports Microsoft.Win32

Public Class InstallTests
    Implements IDisposable

    ''' <summary>
    ''' These are fixed places the install writes to, and the constructor deletes each one so that a
    ''' test starts without them.
    ''' </summary>
    Private Shared ReadOnly InstallFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee"
    Private Shared ReadOnly DataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee"
    Private Shared ReadOnly MySamples As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\My Samples"
    Private Shared ReadOnly DesktopShortcut As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "\Sherpa Bee.lnk"
    ''' <summary>
    ''' This is the uninstall entry under HKLM. Creating it before a test makes the installer treat
    ''' the program as already registered, so it skips the framework.
    ''' </summary>
    Private Const UninstallKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\Sherpa Bee"
    ''' <summary>
    ''' Each test instance gets a new random temp folder that holds the files the server hands out,
    ''' and Dispose deletes it.
    ''' </summary>
    Private ReadOnly Served As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    Private ReadOnly Server As Process

    ' A loopback file server stands for the two download servers, with the stand-in program as both downloads.
    Public Sub New()
        ' Both downloads are copies of one program that prints its own file name and its
        ' arguments, so the captured output shows which download ran and with what.
        Dim standIn As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StandIn.exe")
        IO.File.Copy(standIn, IO.Path.Combine(Served, "Framework.exe"))
        IO.File.Copy(standIn, IO.Path.Combine(Served, "Sherpa Bee.exe"))
        ' This overwrites any earlier copy, so that the restart test can find "shutdown.exe /r" in
        ' the captured output.
        IO.File.Copy(standIn, IO.Path.Combine(Environment.CurrentDirectory, "shutdown.exe"), True)
        ' Binding to port 0 lets the OS choose a free loopback port. The listener is stopped at
        ' once so that the HTTP server can take that port.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        ' The server's output is redirected so that its request log stays out of this process's
        ' standard output, which ChildOutput captures.
        Server = Process.Start(New ProcessStartInfo("python3", "-m http.server " & port & " --bind 127.0.0.1 --directory " & Served) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        ' This polls every 100 ms until a TCP connect succeeds, so no test starts before the
        ' server listens. There is no time limit.
        Do
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Exit Do
            Catch
                Threading.Thread.Sleep(100)
            End Try
        Loop
        My.Settings("FrameworkUrl") = "http://127.0.0.1:" & port & "/Framework.exe"
        ' The space in the file name is written as %20 in the URL.
        My.Settings("SherpaUrl") = "http://127.0.0.1:" & port & "/Sherpa%20Bee.exe"
        ' What an install leaves is taken away first, so that each test sees only what its own install made.
        For Each folder As String In {InstallFolder, DataFolder, MySamples}
            If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        Next
        ' File.Delete and DeleteSubKeyTree with False raise nothing when the file or key is
        ' already gone, so setup also works on a clean machine.
        IO.File.Delete(IO.Path.GetTempPath() & "Framework.exe")
        IO.File.Delete(DesktopShortcut)
        Registry.LocalMachine.DeleteSubKeyTree(UninstallKey, False)
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\NorleRio", False)
        For Each key As String In {".sherpa", "SherpaMacro", "Sherpa Bee.exe", "Uninstall Sherpa Bee"}
            Registry.ClassesRoot.DeleteSubKeyTree(key, False)
        Next
        ' The folder is made so that the desktop shortcut can be saved even where the desktop
        ' folder does not exist yet.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' This ends the server started in the constructor, and then the served folder is deleted
        ' along with its copies.
        Server.Kill()
        IO.Directory.Delete(Served, True)
    End Sub

    ' Picks English on the picker, clicks Install and waits for Finished; gives what the started programs printed.
    Private Shared Function Install(Optional ByVal downloaded As Action(Of Boolean) = Nothing) As String
        My.Forms.SetLanguage.Show()
        ClickLink(My.Forms.SetLanguage.EnglishLink)
        Dim form As Form1 = My.Forms.Form1
        If downloaded IsNot Nothing Then
            ' The handler runs on every progress event of the program download, so the flag ends
            ' up holding what was seen at the last event.
            AddHandler form.SherpaDownloader.DownloadProgressChanged, Sub() downloaded(IO.File.Exists(InstallFolder & "\Sherpa Bee.exe"))
        End If
        Return ChildOutput(Sub()
                               form.IBut.PerformClick()
                               ' Pumping messages lets the downloads and form changes go on. The
                               ' install counts as done once Form1 has closed and Finished is
                               ' showing.
                               PumpUntil(Function() form.IsDisposed AndAlso My.Forms.Finished.Visible)
                           End Sub)
    End Function

    <Fact>
    Public Sub InstallWhereNoSherpaBeeIsRegisteredRunsTheFrameworkAndConfiguresAll()
        RunUi(Sub()
                  Dim sherpaDownloaded As Boolean = False
                  Dim output As String = Install(Sub(exists) sherpaDownloaded = exists)
                  ' This is the value that the English link stores in Form1.Language.
                  Dim lang As String = CallerIntegrityGuard.bd(1990102339)
                  ' With no uninstall key, the framework download runs with SPInstallFramework and
                  ' FrameInstalled becomes True.
                  Assert.Contains("Framework.exe SPInstallFramework", output)
                  Assert.True(Form1.FrameInstalled)
                  Assert.True(sherpaDownloaded)
                  Assert.Equal("Sherpa Bee", Registry.LocalMachine.OpenSubKey(UninstallKey).GetValue("DisplayName"))
                  Assert.Equal("""" & InstallFolder & "\Uninstall.exe""", Registry.LocalMachine.OpenSubKey(UninstallKey).GetValue("UninstallString"))
                  Assert.Equal("""" & InstallFolder & "\Uninstall.exe""", Registry.LocalMachine.OpenSubKey(UninstallKey).GetValue("DisplayIcon"))
                  Assert.Equal("SherpaFile", Registry.ClassesRoot.OpenSubKey(".sherpa").GetValue(""))
                  Assert.Equal("Sherpa Macro", Registry.ClassesRoot.OpenSubKey("SherpaMacro").GetValue(""))
                  Assert.Equal("""" & InstallFolder & "\Sherpa Bee.exe"",0", Registry.ClassesRoot.OpenSubKey("Sherpa Bee.exe\DefaultIcon").GetValue(""))
                  Assert.Equal("""" & InstallFolder & "\", Registry.CurrentUser.OpenSubKey("SOFTWARE\NorleRio\Sherpa Bee").GetValue("InstallFolder"))
                  Assert.Equal("""" & InstallFolder & "\Uninstall.exe""", Registry.ClassesRoot.OpenSubKey("Uninstall Sherpa Bee\shell\open\command").GetValue(""))
                  ' Shortcuts are read with ReadIni because the shell object used here saves them
                  ' as Name=value lines.
                  Assert.Equal(InstallFolder & "\Sherpa Bee.exe", Form1.ReadIni(DesktopShortcut, "TargetPath"))
                  Assert.Equal(InstallFolder & "\Uninstall.exe", Form1.ReadIni(Environment.GetFolderPath(Environment.SpecialFolder.Programs) & "\Sherpa Bee\Uninstall Sherpa Bee.lnk", "TargetPath"))
                  ' The chosen language is written to Settings.xsettings and also goes as the last
                  ' argument to SPLaunchQuickA.exe, after the program name and 0.
                  Assert.Equal(lang, Form1.ReadIni(DataFolder & "\Settings.xsettings", "PROGRAMLANGUAGE"))
                  Assert.Contains("SPLaunchQuickA.exe SPLaunchQuCkAScPrOgRAMNameSHerpABEEInStaLLCoMPle 0 " & lang, output)
              End Sub)
    End Sub

    <Fact>
    Public Sub InstallWhereSherpaBeeIsRegisteredSkipsTheFramework()
        Registry.LocalMachine.CreateSubKey(UninstallKey).Close()
        ' FrameInstalled is reset first because an earlier test may have left it True.
        Form1.FrameInstalled = False
        RunUi(Sub()
                  Dim output As String = Install()
                  Assert.DoesNotContain("Framework.exe", output)
                  Assert.False(Form1.FrameInstalled)
                  Assert.Contains("SPLaunchQuickA.exe ", output)
              End Sub)
    End Sub

    ''' <summary>
    ''' This builds a command in the old list format: DES over the UTF-8 text, encoded as Base64, so
    ''' that the upgrade has something to decrypt.
    ''' </summary>
    Private Shared Function OldEncrypt(ByVal plain As String) As String
        Using des As New Security.Cryptography.DESCryptoServiceProvider()
            Dim data As Byte() = Text.Encoding.UTF8.GetBytes(plain)
            Return Convert.ToBase64String(des.CreateEncryptor(Text.Encoding.UTF8.GetBytes("OLD_DECR"), New Byte(7) {}).TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    ''' <summary>
    ''' This reverses the new format. The key (32 bytes) and then the IV (16 bytes) are taken from
    ''' one PBKDF2 stream, so swapping the GetBytes calls would give other values.
    ''' </summary>
    Private Shared Function Decrypt(ByVal cipherText As String) As String
        Dim key As New Security.Cryptography.Rfc2898DeriveBytes("ENCRYPTION_PASSPHRASE_PLACEHOLDER", Text.Encoding.ASCII.GetBytes("ENCRYPTION_SALT_PLACEHOLDER"))
        Using aes As New Security.Cryptography.RijndaelManaged()
            Dim data As Byte() = Convert.FromBase64String(cipherText)
            Return Text.Encoding.UTF8.GetString(aes.CreateDecryptor(key.GetBytes(32), key.GetBytes(16)).TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    <Theory>
    <InlineData("FrameworkUrl")>
    <InlineData("SherpaUrl")>
    Public Sub AFailedDownloadIsShownAndNothingIsConfigured(ByVal url As String)
        ' Turning .exe into .missing makes one URL point at a file the server does not have, so
        ' that download gets a 404.
        My.Settings(url) = My.Settings(url).Replace(".exe", ".missing")
        RunUi(Sub()
                  ' The timer answers the error box with OK and keeps the box's text in Tag.
                  Dim asked As Timer = AnswerMessageBox("OK")
                  My.Forms.SetLanguage.Show()
                  ClickLink(My.Forms.SetLanguage.EnglishLink)
                  Dim form As Form1 = My.Forms.Form1
                  form.IBut.PerformClick()
                  PumpUntil(Function() form.IsDisposed)
                  Assert.Contains("404", CStr(asked.Tag))
                  Assert.False(My.Forms.Finished.Visible)
              End Sub)
        ' This is checked after RunUi has closed all forms: no uninstall entry and no desktop
        ' shortcut means the failed download configured nothing.
        Assert.Null(Registry.LocalMachine.OpenSubKey(UninstallKey))
        Assert.False(IO.File.Exists(DesktopShortcut))
    End Sub

    <Fact>
    Public Sub UpgradeCarriesTheOldSampleListAndFolderOver()
        ' An existing uninstall key together with the old data files below takes the installer
        ' down its upgrade path.
        Registry.LocalMachine.CreateSubKey(UninstallKey).Close()
        Dim oldSamples As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "/Old Samples"
        IO.Directory.CreateDirectory(oldSamples)
        IO.File.WriteAllText(oldSamples & "/a.sample", "a")
        IO.Directory.CreateDirectory(DataFolder)
        IO.File.WriteAllText(DataFolder & "/Settings.xsettings", "ROOTSAMPLEPATH=" & oldSamples & vbCrLf)
        IO.File.WriteAllText(DataFolder & "/Launch.ini", "")
        ' Each old line is Name|encrypted command|search type. Beta's command is not Base64, so
        ' decrypting it fails.
        IO.File.WriteAllText(DataFolder & "/Samples.sherpa", "Alpha|" & OldEncrypt("run alpha") & "|ManualSearch" & vbCrLf &
                             "Beta|not base64|AutomaticSearch" & vbCrLf & "Gamma|" & OldEncrypt("run gamma") & "|AutomaticSearch" & vbCrLf)
        RunUi(Sub()
                  Dim asked As Timer = AnswerMessageBox("OK")
                  Install()
                  ' A stopped timer means a message box was shown and answered, and its text is
                  ' the decryption failure for Beta.
                  Assert.False(asked.Enabled)
                  Assert.Equal("Can't decrypt with given key", asked.Tag)
              End Sub)
        Dim list As New Xml.XmlDocument()
        list.Load(DataFolder & "/Samples.sherpa")
        Dim items As Xml.XmlNodeList = list.SelectNodes("/Samples/item")
        ' Each XML item gives Type|Name|Path|LaunchConditions|AutoStart. Name fills both Name and
        ' Path, the last two are empty, and the old line order is kept.
        Assert.Equal({"ManualSearch|Alpha|Alpha||", "AutomaticSearch|Beta|Beta||", "AutomaticSearch|Gamma|Gamma||"},
                     items.Cast(Of Xml.XmlNode).Select(Function(i) String.Join("|", i("Type").InnerText, i("Name").InnerText, i("Path").InnerText, i("LaunchConditions").InnerText, i("AutoStart").InnerText)))
        Assert.Equal("run alpha", Decrypt(items(0)("Command").InnerText))
        ' Beta's failed command becomes empty, while Alpha and Gamma come back re-encrypted in the
        ' new format.
        Assert.Equal("", items(1)("Command").InnerText)
        Assert.Equal("run gamma", Decrypt(items(2)("Command").InnerText))
        Assert.True(IO.File.Exists(MySamples & "/a.sample"))
        ' The old samples folder is moved to My Samples, Launch.ini is removed, and ROOTSAMPLEPATH
        ' is rewritten to match.
        Assert.False(IO.Directory.Exists(oldSamples))
        Assert.False(IO.File.Exists(DataFolder & "/Launch.ini"))
        Assert.Equal(MySamples, Form1.ReadIni(DataFolder & "/Settings.xsettings", "ROOTSAMPLEPATH"))
        Assert.Equal(CallerIntegrityGuard.bd(1990102339), Form1.ReadIni(DataFolder & "/Settings.xsettings", "PROGRAMLANGUAGE"))
    End Sub

    <Fact>
    Public Sub OpeningForm1EndsRunningSherpaBeeAndBackupManager()
        Dim running As New List(Of Process)
        For Each name As String In {"Sherpa Bee", "BSSupportFileBackupManager"}
            ' Copies of sleep carry the two process names, so opening Form1 must end both within 5
            ' seconds each.
            IO.File.Copy("/bin/sleep", IO.Path.Combine(Served, name))
            running.Add(Process.Start(New ProcessStartInfo(IO.Path.Combine(Served, name), "60") With {.UseShellExecute = False}))
        Next
        RunUi(Sub() My.Forms.Form1.Show())
        Assert.All(running, Sub(p) Assert.True(p.WaitForExit(5000)))
    End Sub

    <Fact>
    Public Sub FinishedAfterAFrameworkInstallRestartsOnYes()
        Form1.FrameInstalled = True
        RunUi(Sub()
                  Dim done As Finished = My.Forms.Finished
                  done.Show()
                  ' Yes answers the restart question, and the test then waits until "shutdown.exe
                  ' /r" shows in the captured output.
                  AnswerMessageBox("Yes")
                  Dim output As String = ChildOutput(AddressOf done.RestartButton.PerformClick, "shutdown.exe /r")
                  Assert.Contains("shutdown.exe /r", output)
                  Assert.True(done.IsDisposed)
              End Sub)
    End Sub

    <Fact>
    Public Sub FinishedWithoutAFrameworkInstallOnlyCloses()
        Form1.FrameInstalled = False
        RunUi(Sub()
                  Dim done As Finished = My.Forms.Finished
                  done.Show()
                  Dim asked As Timer = AnswerMessageBox("No")
                  Dim output As String = ChildOutput(AddressOf done.RestartButton.PerformClick)
                  ' With FrameInstalled False no box appears, so the timer is still running and
                  ' nothing gets started.
                  Dim neverAsked As Boolean = asked.Enabled
                  ' Disposed so that it cannot answer a message box in a later test.
                  asked.Dispose()
                  Assert.True(neverAsked)
                  Assert.Equal("", output)
                  Assert.True(done.IsDisposed)
              End Sub)
    End Sub
End Class
