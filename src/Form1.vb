' Runs a one-window installer. A button click checks for an existing uninstall registry entry: on
' a fresh machine it downloads and runs a framework installer before downloading the application
' executable, and on an existing install it goes straight to the executable download. Control then
' passes through WebClient completion events and BackgroundWorker completions in a fixed chain:
' framework download, framework install watched by WaitToEnd, application download, then
' ConfigureAll, which unpacks embedded libraries, writes registry entries and shortcuts, migrates
' older data and runs a temporary helper. All stages share one progress bar, each stage owning a
' range: 0–25 for the framework download, 25–50 for the timer creep during the framework install,
' 50–75 for the application download, and 100 at the end. Small INI-style read and write helpers
' and two cipher routines support the settings and the sample-file migration.
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Imports System.Xml
Imports System.ComponentModel
Imports System.Net
Imports Office2007Button

Public Class Form1
    ''' <summary>
    ''' Set True when the click handler finds no uninstall entry and takes the framework download
    ''' path.
    ''' </summary>
    Public Shared FrameInstalled As Boolean = False
    ''' <summary>
    ''' Language code that ConfigureAll writes to the settings file as PROGRAMLANGUAGE and passes to
    ''' the helper executable, so it must be set before ConfigureAll runs; left at its default, an
    ''' empty value is written.
    ''' </summary>
    Public Shared Language As String = String.Empty
    ''' <summary>
    ''' User32 imports used only by DisableCloseButton to strip items from the window's system menu.
    ''' </summary>
    Private Declare Function GetMenuItemCount Lib "user32" (ByVal hWnd As IntPtr) As Integer
    Private Declare Function RemoveMenu Lib "user32" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As IntPtr
    Private Declare Function GetSystemMenu Lib "user32" (ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    Private Declare Function DrawMenuBar Lib "user32" (ByVal hWnd As IntPtr) As Boolean

    Public Sub DisableCloseButton(ByVal hwnd As IntPtr)
        Dim hMenu As IntPtr = GetSystemMenu(hwnd, False)
        Dim menuItemCount As Integer = GetMenuItemCount(hMenu)
        ' Flag &H402 includes MF_BYPOSITION (&H400), so the second argument is an index. The count
        ' is read once, so with 7 items the calls remove index 6 and then index 5, the last two
        ' original items, which in a standard system menu are the separator and Close.
        RemoveMenu(hMenu, menuItemCount - 1, &H402)
        RemoveMenu(hMenu, menuItemCount - 2, &H402)
        ' Redraws the window frame so the greyed close button shows at once.
        DrawMenuBar(hwnd)
    End Sub

    ''' <summary>
    ''' The progress and completion events of both downloaders are raised back on the form's thread,
    ''' and their handlers below drive the installation chain.
    ''' </summary>
    Friend WithEvents FrameWorkDownloader As WebClient = New WebClient
    Friend WithEvents SherpaDownloader As WebClient = New WebClient
    ''' <summary>
    ''' Assigned and started by InstallFramework and polled by the WaitToEnd worker, so it must be
    ''' running before that worker starts.
    ''' </summary>
    Private FrameworkInstaller As Process
    ''' <summary>
    ''' Salt for the key derivation in Encrypt; changing it changes every key and IV Encrypt
    ''' derives.
    ''' </summary>
    Dim Salt() As Byte = Encoding.ASCII.GetBytes("ENCRYPTION_SALT_PLACEHOLDER")

    Private Sub IBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IBut.Click
        ' The close button is removed and the start button hidden first, so the window cannot be
        ' closed mid-install and a second click cannot start the chain twice.
        DisableCloseButton(Me.Handle)
        Prog.Visible = True
        IBut.Visible = False
        WaitAWhile.Visible = True

        ' OpenSubKey returns Nothing when the key is absent, which marks a fresh install: the
        ' framework is fetched and installed first. When the key is present, only the executable
        ' is replaced, and the bar starts at 50.
        Dim SherpaInstalled As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\Sherpa Bee")
        If IsNothing(SherpaInstalled) = True Then
            FrameInstalled = True
            DownloadFramework()
        Else
            Prog.Value = 50
            DoSherpa()
        End If

    End Sub

    Private Sub FrameWorkDownloader_DownloadProgressChanged(ByVal sender As System.Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles FrameWorkDownloader.DownloadProgressChanged
        ' Maps 0–100 percent into 0–25. The division yields a Double that VB rounds to even on
        ' assignment, so 50% gives 12.5, stored as 12, and 30% gives 7.5, stored as 8.
        Prog.Value = e.ProgressPercentage / 4
    End Sub

    Private Sub WaitToEnd_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WaitToEnd.DoWork
        ' Spins on the worker thread until the framework installer exits, keeping the UI
        ' responsive; the completion handler then starts the application download.
        Do
        Loop Until FrameworkInstaller.HasExited = True
    End Sub

    Private Sub SherpaDownloader_DownloadProgressChanged(ByVal sender As System.Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles SherpaDownloader.DownloadProgressChanged
        ' Maps the application download into 50–75, so 60% gives 50 + 15 = 65.
        Prog.Value = 50 + (e.ProgressPercentage / 4)
    End Sub

    ''' <summary>
    ''' Runs on the ConfigureAll worker after the executable has downloaded. Writing into Program
    ''' Files, HKLM and HKCR needs the process to run elevated.
    ''' </summary>
    Private Sub ConfigureAll_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ConfigureAll.DoWork
        ' Creates the per-user data folder and the install folder when they are missing.
        If IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee") = False Then
            IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee")
        End If
        If IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee") = False Then
            IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee")
        End If
        ' Unpacks each embedded library and the uninstaller beside the downloaded executable,
        ' overwriting older copies.
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Mono.Win64.dll", EmbeddedFiles.Mono_Win64)
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\ServiceStack.Text.dll", EmbeddedFiles.ServiceStack_Text)
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Uninstall.exe", EmbeddedFiles.Uninstall)
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\System.Data.SQLite.dll", EmbeddedFiles.System_Data_SQLite)
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\System.Net.Http.dll", EmbeddedFiles.System_Net_Http)
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\System.Net.Http.Formatting.dll", EmbeddedFiles.System_Net_Http_Formatting)
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\System.Web.Http.dll", EmbeddedFiles.System_Web_Http)
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\System.Web.Routing.dll", EmbeddedFiles.System_Web_Routing)
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\System.Xml.dll", EmbeddedFiles.System_Xml)
        File.WriteAllBytes(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Newtonsoft.Json.dll", EmbeddedFiles.Newtonsoft_Json)
        ' This HKLM uninstall entry is what the click handler looks for on the next run to skip
        ' the framework step.
        Dim SherpaRegistry As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\Sherpa Bee")
        SherpaRegistry.SetValue("DisplayName", "Sherpa Bee", Microsoft.Win32.RegistryValueKind.String)
        SherpaRegistry.SetValue("DisplayIcon", """" & Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Uninstall.exe""", Microsoft.Win32.RegistryValueKind.String)
        SherpaRegistry.SetValue("Publisher", "NorleRio", Microsoft.Win32.RegistryValueKind.String)
        SherpaRegistry.SetValue("UninstallString", """" & Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Uninstall.exe""", Microsoft.Win32.RegistryValueKind.String)
        SherpaRegistry.SetValue("InstallLocation", """" & Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\", Microsoft.Win32.RegistryValueKind.String)
        ' Maps the custom extension to a file type whose open command passes the clicked file as
        ' %1 to the installed executable.
        Dim SherpaExtension As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.CreateSubKey(".sherpa")
        SherpaExtension.SetValue("", "SherpaFile", Microsoft.Win32.RegistryValueKind.String)
        Dim SherpaFileType As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.CreateSubKey("SherpaFile")
        SherpaFileType.SetValue("", "Sherpa File", Microsoft.Win32.RegistryValueKind.String)
        SherpaFileType.SetValue("EditFlags", "", Microsoft.Win32.RegistryValueKind.String)
        My.Computer.Registry.ClassesRoot.CreateSubKey("SherpaFile\DefaultIcon")
        My.Computer.Registry.ClassesRoot.CreateSubKey("SherpaFile\shell")
        Dim ShellCommand As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.CreateSubKey("SherpaFile\shell\open\command")
        ShellCommand.SetValue("", """" & Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Sherpa Bee.exe"" ""%1""")
        ' Registers a second file type with icon and shell keys but no open command.
        Dim SherpaMacroType As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.CreateSubKey("SherpaMacro")
        SherpaMacroType.SetValue("", "Sherpa Macro", Microsoft.Win32.RegistryValueKind.String)
        SherpaMacroType.SetValue("EditFlags", "", Microsoft.Win32.RegistryValueKind.String)
        My.Computer.Registry.ClassesRoot.CreateSubKey("SherpaMacro\DefaultIcon")
        My.Computer.Registry.ClassesRoot.CreateSubKey("SherpaMacro\shell")
        Dim SherpaIcon As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.CreateSubKey("Sherpa Bee.exe\DefaultIcon")
        SherpaIcon.SetValue("", """" & Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Sherpa Bee.exe"",0")
        ' Per-user key recording the install folder, stored with a leading quote.
        Dim SherpaSettings As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("SOFTWARE\NorleRio\Sherpa Bee")
        SherpaSettings.SetValue("InstallFolder", """" & Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\")
        ' A verb under the exefile class shows on the context menu of executables.
        Dim SherpaUninstaller As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.CreateSubKey("exefile\shell\Uninstall Sherpa Bee")
        SherpaUninstaller.SetValue("", "Uninstall Sherpa Bee", Microsoft.Win32.RegistryValueKind.String)
        My.Computer.Registry.ClassesRoot.CreateSubKey("Uninstall Sherpa Bee")
        My.Computer.Registry.ClassesRoot.CreateSubKey("Uninstall Sherpa Bee\DefaultIcon")
        My.Computer.Registry.ClassesRoot.CreateSubKey("Uninstall Sherpa Bee\shell")
        Dim UninstallCommand As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.CreateSubKey("Uninstall Sherpa Bee\shell\open\command")
        UninstallCommand.SetValue("", """" & Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Uninstall.exe""")
        CreateShortCut(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Sherpa Bee.exe", Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "Sherpa Bee", _
                       Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee")
        ' Records whether any trace of an older layout was found; it gates the migration block
        ' below.
        Dim IsOld As Boolean = False
        ' An existing Start-menu folder is wiped and rebuilt so stale shortcuts go away. Because
        ' this run recreates the folder just below, any later run of the installer also reaches
        ' the migration block.
        If IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Programs) & "\Sherpa Bee") Then
            My.Computer.FileSystem.DeleteDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Programs) & "\Sherpa Bee", FileIO.DeleteDirectoryOption.DeleteAllContents)
            IsOld = True
        End If
        If IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Programs) & "\Sherpa Bee") = False Then
            IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Programs) & "\Sherpa Bee")
        End If
        CreateShortCut(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Sherpa Bee.exe", _
                       Environment.GetFolderPath(Environment.SpecialFolder.Programs) & "\Sherpa Bee", "Sherpa Bee", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee")
        CreateShortCut(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Uninstall.exe", _
                       Environment.GetFolderPath(Environment.SpecialFolder.Programs) & "\Sherpa Bee", "Uninstall Sherpa Bee", Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee")
        ' Older layouts lived in fixed folders on drives C and D; each one found is removed and
        ' marks the install as old.
        If IO.Directory.Exists("C:\NorleRio") Then
            My.Computer.FileSystem.DeleteDirectory("C:\NorleRio", FileIO.DeleteDirectoryOption.DeleteAllContents)
            IsOld = True
        End If
        If IO.Directory.Exists("D:\NorleRio") Then
            My.Computer.FileSystem.DeleteDirectory("D:\NorleRio", FileIO.DeleteDirectoryOption.DeleteAllContents)
            IsOld = True
        End If
        If IsOld Then
            ' Converts the sample list from pipe-separated lines to XML in the same file. Each
            ' line is read as name|encrypted command|type, so "Backup|<base64>|ManualSearch"
            ' becomes an item with Type ManualSearch, Name and Path both "Backup", and the command
            ' re-encrypted.
            If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee\Samples.sherpa") Then
                Dim SamplesDoc As XmlDocument = New XmlDocument
                Dim SamplesNode As XmlElement = SamplesDoc.CreateElement("Samples")
                SamplesDoc.AppendChild(SamplesNode)
                Dim OldSamples As String = My.Computer.FileSystem.ReadAllText(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee\Samples.sherpa")
                ' A String passed to Split is converted to its first character, so lines are split
                ' on carriage return alone. Every piece after the first therefore starts with a
                ' line feed, which the Trim of the name removes.
                For Each item In OldSamples.Split(vbCrLf)
                    If item <> vbCrLf And item <> vbLf Then
                        Dim Items As String() = Split(item, "|")
                        Items(0) = Items(0).Trim
                        Dim ItemNode As XmlElement = SamplesDoc.CreateElement("item")
                        Dim TypeNode As XmlElement = SamplesDoc.CreateElement("Type")
                        ' Any type other than these two leaves the Type element empty.
                        If Items(2) = "ManualSearch" Then
                            TypeNode.InnerText = "ManualSearch"
                        ElseIf Items(2) = "AutomaticSearch" Then
                            TypeNode.InnerText = "AutomaticSearch"
                        End If
                        Dim NameNode As XmlElement = SamplesDoc.CreateElement("Name")
                        ' The name fills both Name and Path because the old format has no separate
                        ' path.
                        NameNode.InnerText = Items(0)
                        Dim PathNode As XmlElement = SamplesDoc.CreateElement("Path")
                        PathNode.InnerText = Items(0)
                        Dim CommandNode As XmlElement = SamplesDoc.CreateElement("Command")
                        ' The old DES text is decrypted and then re-encrypted with the AES
                        ' routine. A failed decrypt shows a message and leaves Command empty, and
                        ' the check also avoids Encrypt's exception on empty input.
                        Dim OldCommand As String = OldDecrypt(Items(1), "OLD_DECRYPT_KEY_PLACEHOLDER")
                        If OldCommand <> String.Empty Then CommandNode.InnerText = Encrypt(OldCommand, "ENCRYPTION_PASSPHRASE_PLACEHOLDER")
                        ' LaunchConditions and AutoStart are created empty so each item gets the
                        ' same six children.
                        Dim LaunchConditionsNode As XmlElement = SamplesDoc.CreateElement("LaunchConditions")
                        LaunchConditionsNode.InnerText = String.Empty
                        Dim AutoStartNode As XmlElement = SamplesDoc.CreateElement("AutoStart")
                        AutoStartNode.InnerText = String.Empty
                        SamplesNode.AppendChild(ItemNode)
                        ItemNode.AppendChild(TypeNode)
                        ItemNode.AppendChild(NameNode)
                        ItemNode.AppendChild(PathNode)
                        ItemNode.AppendChild(CommandNode)
                        ItemNode.AppendChild(LaunchConditionsNode)
                        ItemNode.AppendChild(AutoStartNode)
                    End If
                Next
                SamplesDoc.Save(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee\Samples.sherpa")
            End If
            ' The old sample root, read from ROOTSAMPLEPATH, moves to Documents\My Samples only if
            ' that target does not exist yet. A missing key gives an empty path, for which
            ' Directory.Exists returns False, so nothing moves.
            If IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\My Samples") = False AndAlso IO.Directory.Exists(ReadIni(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee\Settings.xsettings", "ROOTSAMPLEPATH")) Then
                My.Computer.FileSystem.MoveDirectory(ReadIni(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee\Settings.xsettings", "ROOTSAMPLEPATH"), Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\My Samples")
            End If
            If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee\Launch.ini") Then
                IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee\Launch.ini")
            End If
            ' ROOTSAMPLEPATH then points at the new location whether or not the move happened.
            WriteIni(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee\Settings.xsettings", "ROOTSAMPLEPATH", Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\My Samples")
        End If
        ' The language is written on every run, fresh or old.
        WriteIni(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Sherpa Bee\Settings.xsettings", "PROGRAMLANGUAGE", Language)
        ' An embedded helper is written to the temp folder and run with a fixed argument string
        ' plus the language. The worker spins until it exits, so the completion handler fires only
        ' afterwards.
        File.WriteAllBytes(System.IO.Path.GetTempPath & "SPLaunchQuickA.exe", EmbeddedFiles.SPLaunchQuickA)
        Dim LaunchCompleter As Process = New Process
        LaunchCompleter.StartInfo.FileName = System.IO.Path.GetTempPath & "SPLaunchQuickA.exe"
        LaunchCompleter.StartInfo.Arguments = "SPLaunchQuCkAScPrOgRAMNameSHerpABEEInStaLLCoMPle 0 " & Language
        LaunchCompleter.Start()
        Do
        Loop Until LaunchCompleter.HasExited = True
    End Sub

    Private Sub DownloadFramework()
        ' Downloads into the temp folder; completion goes to
        ' FrameWorkDownloader_DownloadFileCompleted.
        FrameWorkDownloader.DownloadFileAsync(New Uri(My.Settings.FrameworkUrl), IO.Path.GetTempPath() & "Framework.exe")
    End Sub

    ''' <summary>
    ''' Starts the downloaded installer, then the WaitToEnd worker that polls it, then the timer
    ''' that creeps the bar from wherever the download left it toward 50.
    ''' </summary>
    Private Sub InstallFramework()
        FrameworkInstaller = New Process
        FrameworkInstaller.StartInfo.FileName = IO.Path.GetTempPath() & "Framework.exe"
        FrameworkInstaller.StartInfo.Arguments = "SPInstallFramework"
        FrameworkInstaller.Start()
        WaitToEnd.RunWorkerAsync()
        FrameworkProgressTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Stops the creep timer and pins the bar at 50 before the application download. Any existing
    ''' executable is deleted first; Form1_Load ends a running instance beforehand because a running
    ''' executable cannot be deleted.
    ''' </summary>
    Private Sub DoSherpa()
        FrameworkProgressTimer.Enabled = False
        Prog.Value = 50
        If IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee") = False Then
            IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee")
        End If
        If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Sherpa Bee.exe") Then
            IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Sherpa Bee.exe")
        End If
        SherpaDownloader.DownloadFileAsync(New Uri(My.Settings.SherpaUrl), Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Sherpa Bee\Sherpa Bee.exe")
    End Sub

    Private Sub FrameworkProgressTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrameworkProgressTimer.Tick
        ' Adds 1 per tick until the bar reaches 50; DoSherpa turns the timer off.
        If Prog.Value <> 50 Then
            Prog.Value = Prog.Value + 1
        End If
    End Sub

    Private Sub EndInstall()
        ' Moves the final configuration onto a worker thread so the form keeps repainting.
        ConfigureAll.RunWorkerAsync()
    End Sub

    Private Sub FrameWorkDownloader_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles FrameWorkDownloader.DownloadFileCompleted
        ' On a download error the message is shown and the form closes, ending the chain;
        ' otherwise the framework install starts.
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Me.Close()
            Return
        End If
        InstallFramework()
    End Sub

    Private Sub WaitToEnd_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WaitToEnd.RunWorkerCompleted
        ' Fires once the framework installer has exited, whatever its exit code.
        DoSherpa()
    End Sub

    Private Sub SherpaDownloader_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles SherpaDownloader.DownloadFileCompleted
        ' On a download error the message is shown and the form closes; otherwise the final
        ' configuration runs.
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Me.Close()
            Return
        End If
        EndInstall()
    End Sub

    Private Sub ConfigureAll_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ConfigureAll.RunWorkerCompleted
        Me.Focus()
        ' The bar is set to 100 and EndTimer started, so the full bar shows for one interval
        ' before the finish form appears.
        Prog.Value = 100
        EndTimer.Enabled = True
    End Sub

    Private Sub EndTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndTimer.Tick
        ' Disabled first so this tick runs only once.
        EndTimer.Enabled = False
        Finished.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates ShortCutPath\ShortCutname.lnk through the WScript.Shell COM object with late
    ''' binding, and Save overwrites an existing link of that name. The icon is taken from the
    ''' target itself at index IconNum.
    ''' </summary>
    Public Shared Sub CreateShortCut(ByVal TargetPath As String, _
    ByVal ShortCutPath As String, _
        ByVal ShortCutname As String, _
    Optional ByVal WorkPath As String = "", _
        Optional ByVal Window_Style As Integer = 0, _
    Optional ByVal IconNum As Integer = 0)
        Dim objShortCut As Object
        Dim objShell As Object = CreateObject("Wscript.Shell")

        objShortCut = objShell.CreateShortcut(ShortCutPath + "\" + ShortCutname + ".lnk")
        '지정된 경로에 *.LNK로 저장
        objShortCut.TargetPath = TargetPath
        '해당 바로가기 파일로 실행할 프로그램
        objShortCut.WorkingDirectory = WorkPath
        objShortCut.WindowStyle = Window_Style
        '실행창 최대화, 최소화
        objShortCut.IconLocation = TargetPath & "," & IconNum
        '해당 프로그램 아이콘 설정 (*.ico, *.exe, *.dll)
        objShortCut.Save()
    End Sub

    ''' <summary>
    ''' Decrypts Base64 DES text using an all-zero IV and a key made from the first eight characters
    ''' of sDecrKey in UTF-8. Any failure, such as bad Base64, a wrong key, bad padding, or a key
    ''' under eight characters (where Remove(8) throws), shows a message box and returns an empty
    ''' string.
    ''' </summary>
    Public Function OldDecrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim IV() As Byte = New Byte(7) {0, 0, 0, 0, 0, 0, 0, 0}
        Dim output As String
        Dim inputByteArray() As Byte

        Try
            Dim key() As Byte = System.Text.Encoding.UTF8.GetBytes(sDecrKey.Remove(8))
            Dim des As New DESCryptoServiceProvider()
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(key, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            output = System.Text.Encoding.UTF8.GetString(ms.ToArray)
        Catch ex As Exception
            MsgBox("Can't decrypt with given key", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "SQLite Database Encryption Management")
            output = String.Empty
        End Try
        Return output
    End Function

    ''' <summary>
    ''' Returns the text after the first '=' on the last line whose key matches argument exactly; a
    ''' missing file or key gives an empty string. Text after a second '=' is dropped, so "A=b=c"
    ''' returns "b". The RichTextBox only splits the text into lines.
    ''' </summary>
    Public Shared Function ReadIni(ByVal File_INI As String, ByVal argument As String) As String
        Dim readINIFunRet As String = ""

        Try
            Dim MyTxtBox As New RichTextBox
            MyTxtBox.Text = My.Computer.FileSystem.ReadAllText(File_INI)
            For Each lines As String In MyTxtBox.Lines
                Try
                    Dim data() As String = Split(lines, "=")
                    If data(0) = argument Then
                        readINIFunRet = data(1)
                    End If
                Catch
                End Try
            Next
        Catch
        End Try

        Return readINIFunRet
    End Function

    ''' <summary>
    ''' Derives key and IV in sequence from one PBKDF2 stream over passPhrase and Salt. With
    ''' RijndaelManaged's default 256-bit key and 128-bit block that is 32 key bytes then 16 IV
    ''' bytes, so a given passphrase always yields the same IV. Output is Base64, and empty inputs
    ''' throw, so callers must check first.
    ''' </summary>
    Private Function Encrypt(plainText As String, passPhrase As String) As String
        If String.IsNullOrEmpty(plainText) Then Throw New ArgumentNullException("plainText")
        If String.IsNullOrEmpty(passPhrase) Then Throw New ArgumentNullException("passPhrase")
        Dim cipherText As String = Nothing
        Dim cipher As RijndaelManaged = Nothing
        Try
            Dim Key As Rfc2898DeriveBytes = New Rfc2898DeriveBytes(passPhrase, Salt)
            cipher = New RijndaelManaged()
            cipher.Key = Key.GetBytes(cipher.KeySize / 8)
            cipher.IV = Key.GetBytes(cipher.BlockSize / 8)
            Dim encryptor As ICryptoTransform = cipher.CreateEncryptor(cipher.Key, cipher.IV)
            Using msEncrypt As System.IO.MemoryStream = New System.IO.MemoryStream()
                Using csEncrypt As System.Security.Cryptography.CryptoStream = New System.Security.Cryptography.CryptoStream(msEncrypt, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)
                    ' The writer and the crypto stream are disposed before ToArray, so the final
                    ' padded block is flushed into the memory stream.
                    Using swEncrypt As System.IO.StreamWriter = New System.IO.StreamWriter(csEncrypt)
                        swEncrypt.Write(plainText)
                    End Using
                End Using
                cipherText = Convert.ToBase64String(msEncrypt.ToArray())
            End Using
        Finally
            If Not cipher Is Nothing Then
                cipher.Clear()
            End If
        End Try
        Return cipherText
    End Function

    ''' <summary>
    ''' Updates or appends argument=newValue. The key is found among lines split on carriage return,
    ''' then every occurrence of the text key=oldvalue in the file is replaced, so A=1 becomes A=2.
    ''' An absent key is appended after a CRLF, which leaves a leading blank line in a new file.
    ''' </summary>
    Public Shared Sub WriteIni(ByVal File_INI As String, ByVal argument As String, ByVal newValue As String)
        If IO.File.Exists(File_INI) = False Then
            My.Computer.FileSystem.WriteAllText(File_INI, String.Empty, True)
        End If
        Dim didItSucceed As Boolean = False

        Dim allINI As String = File.ReadAllText(File_INI)
        For Each lines As String In allINI.Split(vbCrLf)
            lines = lines.Trim
            Try
                Dim data() As String = Split(lines, "=")
                If data(0) = argument Then
                    allINI = allINI.Replace(data(0) + "=" + data(1), data(0) + "=" + newValue)
                    didItSucceed = True
                End If
            Catch
            End Try
        Next
        If didItSucceed = False Then
            allINI = allINI & vbCrLf & argument & "=" & newValue
        End If

        ' Retries the delete until it succeeds, so a locked file keeps this loop spinning; the
        ' file is then rewritten whole.
        Do
            Try
                IO.File.Delete(File_INI)
            Catch
                Continue Do
            End Try
            Exit Do
        Loop

        File.WriteAllText(File_INI, allINI)
    End Sub

    ''' <summary>
    ''' Ends the first running process of each name before installing. With none running, (0) on the
    ''' empty array throws and the catch ignores it, and only one instance of each name is ended.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim VBAppClose As Process = Process.GetProcessesByName("Sherpa Bee")(0)
            VBAppClose.Kill()
        Catch
        End Try
        Try
            Dim BackupAppClose As Process = Process.GetProcessesByName("BSSupportFileBackupManager")(0)
            BackupAppClose.Kill()
        Catch
        End Try
    End Sub

End Class
