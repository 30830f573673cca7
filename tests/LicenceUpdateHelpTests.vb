Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Security.Cryptography
Imports Esekisan
Imports Microsoft.Win32

''' <summary>
''' The licence (trial, limit date, End_F, TimeOver_F, authentication by net and by file), the update
''' check against the stand-in download server, help from the program, the about box and the game.
''' The licence tests set the registry's dates themselves and put the shared trial back at the end.
''' </summary>
Public Class LicenceUpdateHelpTests

    ''' <summary>
    ''' Runs a test with the registry's licence values of its own, and puts back the trial that the
    ''' other test runs on this machine share (~/.mono/registry) afterwards. webmodule reads the key
    ''' once, as the program does at its start; the test opens it again after changing it.
    ''' </summary>
    Private Shared Sub WithLicence(ByVal limitDate As Date?, ByVal body As Action)
        Dim saved As RegSetting.Settings = RegSetting.Settings.ReadKey(RegSetting.DefRegkey)
        Try
            If limitDate.HasValue Then
                RegSetting.Settings.LoadFromRegistry()
                RegSetting.Settings.Instance.Rdate = Date.Today.AddMonths(-3)
                RegSetting.Settings.Instance.Kdate = limitDate.Value
                RegSetting.Settings.SaveToRegistry()
            Else
                Registry.CurrentUser.DeleteSubKeyTree(RegSetting.DefRegkey, False)
                Esekisan.My.MySettings.Default.RegSetFlg = False
            End If
            webmodule.regkey = Registry.CurrentUser.OpenSubKey(RegSetting.DefRegkey, False)
            body()
        Finally
            If saved.Kdate > Date.Today Then
                RegSetting.Settings.Instance = saved
                RegSetting.Settings.SaveToRegistry()
            ElseIf limitDate.HasValue Then
                ' There was no trial in force before: the next start begins one
                Registry.CurrentUser.DeleteSubKeyTree(RegSetting.DefRegkey, False)
            End If
            webmodule.regkey = Registry.CurrentUser.OpenSubKey(RegSetting.DefRegkey, False)
            ' Mono writes the registry to disk later; the test process may end before that
            If webmodule.regkey IsNot Nothing Then webmodule.regkey.Flush()
        End Try
    End Sub

    ''' <summary>
    ''' Starts the main window on a fresh estimate file and waits until its start is over. A dialog
    ''' that the start shows is answered by the handler that atStart gives (after Reset).
    ''' </summary>
    Private Shared Function StartMain(ByVal iniText As String, Optional ByVal atStart As Action = Nothing) As Main_F
        Dim estimateFile As String = NewEstimateFile("licence")
        Reset("[Main]" & vbLf & "DefFilePath=" & estimateFile & vbLf & iniText)
        If atStart IsNot Nothing Then atStart()
        Dim main As Main_F = Esekisan.My.MyProject.Forms.Main_F
        main.Show()
        WaitFor(Function() main.IsDisposed OrElse Field(Of Boolean)(main, "KidouFlg") = False, what:="the start")
        Return main
    End Function

    ''' <summary>
    ''' Encrypts as `openssl enc -aes-256-cbc -pbkdf2 -iter 10000 -md sha256 -salt -pass pass:Esekisan`
    ''' does: the format of the vendor's files that DecryptFile reads.
    ''' </summary>
    Private Shared Function Encrypt(ByVal plain As String) As Byte()
        Dim data As Byte() = Text.Encoding.ASCII.GetBytes(plain)
        Dim salt(7) As Byte
        Call New Random().NextBytes(salt)
        Using derive As New Rfc2898DeriveBytes("Esekisan", salt, 10000, HashAlgorithmName.SHA256), aes As Aes = Aes.Create()
            Dim keyIv As Byte() = derive.GetBytes(48)
            aes.Key = keyIv.Take(32).ToArray()
            aes.IV = keyIv.Skip(32).ToArray()
            Dim cipher As Byte() = aes.CreateEncryptor().TransformFinalBlock(data, 0, data.Length)
            Return Text.Encoding.ASCII.GetBytes("Salted__").Concat(salt).Concat(cipher).ToArray()
        End Using
    End Function

    ''' <summary>The stand-in of the download server, as the README starts it, serving the folder.</summary>
    Private Shared Function StartServer(ByVal folder As String) As Process
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim server As Process = Process.Start(New ProcessStartInfo("python3", "-m http.server --bind 127.0.0.1 " & port) With {
            .WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        webmodule.DownLoadUrl = "http://127.0.0.1:" & port & "/"
        WaitFor(Function()
                    Try
                        Using c As New Sockets.TcpClient("127.0.0.1", port)
                        End Using
                        Return True
                    Catch ex As Sockets.SocketException
                        Return False
                    End Try
                End Function, 10, "the stand-in server")
        Return server
    End Function

    ''' <summary>
    ''' Opens the settings (the button 分類マスタ) and acts on its licence tab, then closes it. The
    ''' tab's controls are hidden in the form's layout (since ver3000 it shows a notice instead), so
    ''' the action runs their handlers itself; it runs from the dialog's message loop, where the
    ''' message boxes the handlers show are answered.
    ''' </summary>
    Private Shared Sub OnLicenceTab(ByVal main As Main_F, ByVal action As Action(Of Setting_F))
        Dim failure As Exception = Nothing
        OnForm(Of Setting_F)(Sub(f) f.BeginInvoke(New Action(Sub()
                                                                   Try
                                                                       action(f)
                                                                   Catch ex As Exception
                                                                       failure = ex
                                                                   Finally
                                                                       f.Close()
                                                                   End Try
                                                               End Sub)))
        main.ToolStripButton7.PerformClick()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Shared Sub RunHandler(ByVal f As Form, ByVal name As String, ByVal sender As Object, ByVal e As EventArgs)
        f.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {sender, e})
    End Sub

    Private Shared Function Registration() As RegSetting.Settings
        RegSetting.Settings.LoadFromRegistry()
        Return RegSetting.Settings.Instance
    End Function

    ''' <summary>
    ''' A first start begins a three-month trial, and the licence tab of the settings shows its end.
    ''' </summary>
    <Fact>
    Public Sub FirstStartShowsTheTrialOnTheLicenceTab()
        UiThread.Run(Sub()
                         WithLicence(Nothing,
                             Sub()
                                 Dim main As Main_F = StartMain("")
                                 Dim shown As String = Nothing
                                 OnForm(Of Setting_F)(Sub(f)
                                                          shown = f.Label28.Text
                                                          f.Close()
                                                      End Sub)
                                 main.ToolStripButton7.PerformClick()
                                 CloseMain(main)
                                 Assert.Equal(Date.Today.AddMonths(3), Registration().Kdate)
                                 Assert.Equal(" 使用期限   ：" & Date.Today.AddMonths(3).ToLongDateString(), shown)
                             End Sub)
                     End Sub)
    End Sub

    ''' <summary>
    ''' Ten days before the limit the start runs on, and DateChk asks for the automatic net
    ''' authentication at the next start; the bar shows the days left.
    ''' </summary>
    <Fact>
    Public Sub TenDaysBeforeTheLimitTheStartAsksForAuthentication()
        UiThread.Run(Sub()
                         WithLicence(Date.Today.AddDays(10),
                             Sub()
                                 Dim main As Main_F = StartMain("")
                                 Assert.False(main.IsDisposed)
                                 Assert.Equal(10L, sekisan.Datecnt)
                                 Assert.False(sekisan.LimitFlg)
                                 Assert.Equal(10, main.ProgressBar2.Value)
                                 Assert.Equal("True", INI.ReadINI("Authentication", "Flg", ""))
                                 CloseMain(main)
                             End Sub)
                     End Sub)
    End Sub

    ''' <summary>
    ''' Past the limit the start shows End_F with the limit date and the program closes, also when
    ''' the settings ask for the automatic net authentication, which is refused.
    ''' </summary>
    <Fact>
    Public Sub PastTheLimitEndFIsShownAndTheProgramCloses()
        UiThread.Run(Sub()
                         WithLicence(Date.Today.AddDays(-1),
                             Sub()
                                 For Each iniText As String In {"", "[Authentication]" & vbLf & "Flg=True" & vbLf}
                                     Dim limitShown As String = Nothing
                                     Dim main As Main_F = StartMain(iniText, Sub() OnForm(Of End_F)(Sub(f)
                                                                                                        limitShown = f.Label1.Text
                                                                                                        f.OK_Button.PerformClick()
                                                                                                    End Sub))
                                     WaitFor(Function() main.IsDisposed, what:="the program to close")
                                     Assert.Equal(CStr(Date.Today.AddDays(-1)), limitShown)
                                     Assert.True(sekisan.LimitFlg)
                                     Assert.Equal(Date.Today.AddDays(-1), Registration().Kdate)
                                 Next
                                 Assert.Contains("ネット認証不可でした", Messages)
                             End Sub)
                     End Sub)
    End Sub

    ''' <summary>While LimitFlg is set, new estimate and export show TimeOver_F instead.</summary>
    <Fact>
    Public Sub WhileTheLimitIsOverNewAndExportShowTimeOverF()
        UiThread.Run(Sub()
                         Dim main As Main_F = StartMain("")
                         Dim shown As Integer = 0
                         sekisan.LimitFlg = True
                         Try
                             OnForm(Of TimeOver_F)(Sub(f)
                                                       shown += 1
                                                       f.OK_Button.PerformClick()
                                                   End Sub)
                             main.Button4.PerformClick()
                             OnForm(Of TimeOver_F)(Sub(f)
                                                       shown += 1
                                                       f.OK_Button.PerformClick()
                                                   End Sub)
                             main.見積ファイルへエクスポートToolStripMenuItem.PerformClick()
                         Finally
                             sekisan.LimitFlg = False
                         End Try
                         CloseMain(main)
                         Assert.Equal(2, shown)
                     End Sub)
    End Sub

    ''' <summary>
    ''' Authentication by net ends in the refusal, with the stand-in server (stubs/vendor, which holds
    ''' no licence file) running and without it; the registration stays as it was.
    ''' </summary>
    <Fact>
    Public Sub AuthenticationByNetIsRefused()
        UiThread.Run(Sub()
                         Dim vendor As String = Path.GetFullPath(Path.Combine(ProgramDir, "..", "..", "..", "..", "stubs", "vendor"))
                         Dim server As Process = StartServer(vendor)
                         Dim main As Main_F = StartMain("")
                         Dim kdate As Date = Registration().Kdate
                         Try
                             OnLicenceTab(main, Sub(f)
                                              RunHandler(f, "Button15_Click", f.Button15, EventArgs.Empty)
                                              server.Kill()
                                              server.WaitForExit()
                                              RunHandler(f, "Button15_Click", f.Button15, EventArgs.Empty)
                                          End Sub)
                         Finally
                             If Not server.HasExited Then server.Kill()
                         End Try
                         CloseMain(main)
                         Assert.Equal(2, Messages.Where(Function(m) m = "ネット認証不可でした").Count())
                         Assert.Equal(kdate, Registration().Kdate)
                     End Sub)
    End Sub

    ''' <summary>
    ''' A .pez dropped on the licence tab is refused when it is random bytes, and also when it is
    ''' random text encrypted as the vendor's files are, so it decrypts but holds no licence for this
    ''' machine: the registration and the authentication settings stay as they were.
    ''' </summary>
    <Fact>
    Public Sub AuthenticationByFileRefusesAFileThatIsNoLicence()
        UiThread.Run(Sub()
                         Dim folder As String = Path.GetDirectoryName(NewEstimateFile("pez"))
                         Dim randomPez As String = Path.Combine(folder, "random.pez")
                         Dim bytes(255) As Byte
                         Call New Random().NextBytes(bytes)
                         System.IO.File.WriteAllBytes(randomPez, bytes)
                         Dim otherPez As String = Path.Combine(folder, "other.pez")
                         System.IO.File.WriteAllBytes(otherPez, Encrypt(Guid.NewGuid().ToString()))

                         Dim main As Main_F = StartMain("[Authentication]" & vbLf & "type=ネットで更新" & vbLf & "Chk=False" & vbLf)
                         INI.WriteINI("Authentication", "Flg", "True")
                         Dim kdate As Date = Registration().Kdate
                         Dim results As New List(Of String)
                         OnLicenceTab(main, Sub(f)
                                          For Each pez As String In {randomPez, otherPez}
                                              Dim data As New DataObject(DataFormats.FileDrop, New String() {pez})
                                              RunHandler(f, "Label34_DragDrop", f.Label34, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                                              results.Add(INI.ReadINI("Authentication", "type", "") & "/" & INI.ReadINI("Authentication", "Flg", ""))
                                          Next
                                      End Sub)
                         CloseMain(main)
                         Assert.Equal({"ネットで更新/True", "ネットで更新/True"}, results)
                         Assert.Equal(kdate, Registration().Kdate)
                         Assert.Contains(Messages, Function(m) m.Contains("暗号化されたファイルではありません"))
                     End Sub)
    End Sub

    ''' <summary>
    ''' The update check (menu アップデートをチェック) against the stand-in server: a newer version
    ''' is offered, downloaded and its folder opened, an older one is reported as the newest being in use.
    ''' </summary>
    <Fact>
    Public Sub UpdateCheckOffersANewerVersionOnly()
        UiThread.Run(Sub()
                         Dim folder As String = Path.Combine(Path.GetTempPath(), "esekisan-vendor-" & Process.GetCurrentProcess().Id)
                         Directory.CreateDirectory(folder)
                         System.IO.File.WriteAllText(Path.Combine(folder, "EsekisanSetup.msi"), "placeholder")
                         Dim server As Process = StartServer(folder)
                         Dim main As Main_F = StartMain("")
                         Dim versionFile As String = Path.Combine(folder, "NewEsekisanVer.pex")
                         Dim version As String = "[Ver]" & vbCrLf & "NumVer={0}" & vbCrLf & "UpDate=2026/12/01" & vbCrLf & "FileName=EsekisanSetup.msi" & vbCrLf
                         Dim download As String = Path.Combine(folder, "DownLoad" & Process.GetCurrentProcess().Id)
                         webmodule.SekisanDownLoadPath = download & "\"
                         Dim oldPath As String = Nothing
                         Dim opened As String = FakeOpener(folder, "download", oldPath)
                         Try
                             ' 3.0.1.0 is newer than the program (3.0.0.0): the download is offered, saved and its folder opened
                             System.IO.File.WriteAllBytes(versionFile, Encrypt(String.Format(version, "3010")))
                             main.アップデートをチェックToolStripMenuItem.PerformClick()
                             ' 2.9.0.0 is older
                             System.IO.File.WriteAllBytes(versionFile, Encrypt(String.Format(version, "2900")))
                             main.アップデートをチェックToolStripMenuItem.PerformClick()
                         Finally
                             server.Kill()
                             Environment.SetEnvironmentVariable("PATH", oldPath)
                         End Try
                         CloseMain(main)
                         Assert.Equal({"見積書作成の" & vbCrLf & "新しいバージョンが有ります" & vbCrLf & "ダウンロードしますか",
                                       "ダウンロードしました" & vbCrLf & "EsekisanSetup.msi" & vbCrLf & "セットアップは見積書作成を閉じてから実行してください",
                                       "最新バージョンです", "終了しますか"}, Messages)
                         Assert.Equal("placeholder", System.IO.File.ReadAllText(Path.Combine(download, "EsekisanSetup.msi")))
                         WaitFor(Function() System.IO.File.Exists(opened), what:="the download folder to be opened")
                         Assert.Equal(download & "/", System.IO.File.ReadAllText(opened).Trim())
                     End Sub)
    End Sub

    ''' <summary>
    ''' The help menu starts the viewer on topic 1001; the help button of another form (the
    ''' settings) goes to the same viewer, which shows it; closing the program closes the viewer.
    ''' </summary>
    <Fact>
    Public Sub HelpGoesToOneViewerThatClosesWithTheProgram()
        UiThread.Run(Sub()
                         Dim main As Main_F = StartMain("")
                         main.ヘルプToolStripMenuItem.PerformClick()
                         Dim viewer As Process = Esekisan.File.hProcess
                         Assert.NotNull(viewer)
                         WaitFor(Function() INI.ReadINI("Help_F", "Key", "") = "1001" AndAlso INI.ReadINI("Help_F", "Flg", "") = "False", what:="the viewer to show topic 1001")
                         Dim id As Integer = viewer.Id
                         Try
                             OnForm(Of Setting_F)(Sub(f)
                                                      f.ToolStripButton2.PerformClick()
                                                      f.Close()
                                                  End Sub)
                             main.ToolStripButton7.PerformClick()
                             Assert.Same(viewer, Esekisan.File.hProcess)
                             WaitFor(Function() INI.ReadINI("Help_F", "Key", "") = "1209" AndAlso INI.ReadINI("Help_F", "Flg", "") = "False", what:="the viewer to show topic 1209")
                             Assert.False(viewer.HasExited)
                             CloseMain(main)
                             WaitFor(Function() Process.GetProcesses().All(Function(p) p.Id <> id), what:="the viewer to close")
                         Finally
                             Try
                                 Process.GetProcessById(id).Kill()
                             Catch ex As ArgumentException
                             Catch ex As InvalidOperationException
                             End Try
                         End Try
                     End Sub)
    End Sub

    ''' <summary>The about box (menu バージョン情報) shows the program's name and version.</summary>
    <Fact>
    Public Sub AboutBoxShowsTheVersion()
        UiThread.Run(Sub()
                         Dim main As Main_F = StartMain("")
                         Dim texts As String() = Nothing
                         OnForm(Of F_About)(Sub(f)
                                                texts = {f.Label1.Text, f.Label2.Text}
                                                f.OK_Button.PerformClick()
                                            End Sub)
                         main.バージョン情報ToolStripMenuItem.PerformClick()
                         CloseMain(main)
                         Assert.Equal({"Esekisan", "Ver：3.0.0.0"}, texts)
                     End Sub)
    End Sub

    ''' <summary>The game (menu ゲームをする) answers a guess with higher, lower or right.</summary>
    <Fact>
    Public Sub GameAnswersHigherLowerAndRight()
        UiThread.Run(Sub()
                         Dim main As Main_F = StartMain("")
                         Dim answers As New List(Of String)
                         OnForm(Of game)(Sub(f)
                                             f.GetType().GetField("Answer", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, 42)
                                             For Each guess As String In {"30", "50", "42"}
                                                 f.TextBox1.Text = guess
                                                 f.Button1.PerformClick()
                                                 answers.Add(f.Label1.Text)
                                             Next
                                             f.Close()
                                         End Sub)
                         main.ゲームをするToolStripMenuItem.PerformClick()
                         CloseMain(main)
                         Assert.Equal({"1回目：30より大きい", "2回目：50より小さい", "正解！ 42です（3回）" & vbCrLf & "次の数を選びました"}, answers)
                     End Sub)
    End Sub

End Class
