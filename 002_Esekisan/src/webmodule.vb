Imports System.Net
Imports System.Runtime.InteropServices
Imports Esekisan.sekisan
Imports Microsoft.Win32

Module webmodule

    ''' <summary>
    ''' Set by LoadPez to the decrypted file name derived from the chosen .pez file. LoadPez joins
    ''' it to VerLocalPath when it deletes that temporary file on success, on an unchanged result
    ''' and on error.
    ''' </summary>
    Public FileAuthenticationDecFileName As String
    ''' <summary>
    ''' Path chosen in FileAuthentication's dialog, or Nothing if the dialog was cancelled. LoadPez
    ''' reads it afterwards to store the folder under [Authentication] PezFilePath, so
    ''' FileAuthentication has to run before LoadPez.
    ''' </summary>
    Public DlogFile As String

    ''' <summary>
    ''' This value is read once, when the module first loads. Each later download, existence probe
    ''' and installer fetch builds its URL by appending a file name directly to it, so it has to end
    ''' with a slash.
    ''' </summary>
    Public DownLoadUrl As String = INI.ReadINI("Main", "DownLoadUrl", "https://vendor.example/download/data/")   'INI [Main] DownLoadUrl で配布サーバーを差し替えられる
    ''' <summary>
    ''' The encrypted authentication file fetched by NetAuthentication, and the plain-text name it
    ''' is decrypted to in VerLocalPath. Both are deleted before and after each run.
    ''' </summary>
    Public NetAuthenticationEncFileName As String = "GlobalSet.pey"
    Public NetAuthenticationDecFileName As String = "GlobalSet.txt"
    ''' <summary>
    ''' The encrypted version file and its decrypted ini form, used only inside VerUpDateChk and
    ''' removed as soon as the values are read.
    ''' </summary>
    Public VerAfileName As String = "NewEsekisanVer.pex"
    Public VerFfileName As String = "NewEsekisanVer.ini"
    ''' <summary>
    ''' The workbook downloaded by UserChk and opened through OLE DB. It is always deleted in
    ''' UserChk's Finally block.
    ''' </summary>
    Public UserFileName As String = "EsekisanUser.ini"
    Public HelpFileName As String = "EsekisanHelp.exe"
    ''' <summary>
    ''' Both paths end with a backslash because every use concatenates a bare file name straight
    ''' onto them.
    ''' </summary>
    Public VerLocalPath As String = My.Application.Info.DirectoryPath & "\"
    Public UserLocalPath As String = My.Application.Info.DirectoryPath & "\"
    ''' <summary>
    ''' Destination folder for a new installer: a DownLoad subfolder of the user's Personal
    ''' (Documents) folder. VerUpDateChk creates it on demand.
    ''' </summary>
    Public SekisanDownLoadPath = Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\DownLoad\"
    ''' <summary>
    ''' Opened read-only once, at module load. FarstRegChk treats Nothing as "never registered on
    ''' this user account" and writes the initial settings.
    ''' </summary>
    Public regkey As RegistryKey = Registry.CurrentUser.OpenSubKey(RegSetting.DefRegkey, False)
    Public regkeyoldStr = "Software\vendor.example"
    ''' <summary>
    ''' Older registry location. If it still exists when FarstRegChk runs, RegSetting.RegDelateold
    ''' is called to remove it.
    ''' </summary>
    Public regkeyold As RegistryKey = Registry.CurrentUser.OpenSubKey(regkeyoldStr, False)

    ''' <summary>
    ''' Shows a transient status message. It blocks the calling thread for sltime milliseconds, and
    ''' Refresh forces the label to repaint because the message loop cannot run during the sleep.
    ''' Each call costs sltime ms: for example, DownLoadFile with Flg True and sltime 300 spends
    ''' about 300×4 + 1000 ms on messages alone.
    ''' </summary>
    Public Sub MlbOutput(Str As String, Lb As Label, sltime As Integer)
        Lb.Text = Str
        Lb.Refresh()
        Threading.Thread.Sleep(sltime)
        Lb.Text = ""
        Lb.Refresh()
    End Sub

    ''''''''ダウンロードする''''''''
    Public Function DownLoadFile(Lb As Label, sltime As Integer, Url As String, Filename As String, Localpath As String, Flg As Boolean) As Boolean
        ' False is the default result for every early exit. Only the final step sets True.
        DownLoadFile = False
        Try
            ' With Flg False, an offline machine does not exit here. It falls through to the
            ' existence probe, which then fails and returns False without showing any message.
            If Not NetConnectFlg() Then
                If Flg Then
                    MlbOutput("ネットに接続できてない", Lb, sltime)
                    My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Download : You are not connected to the Internet ")
                    Exit Function
                End If
            ElseIf Flg Then
                MlbOutput("サーバー接続確認中・", Lb, sltime)
            End If
            ' A HEAD-less GET probe on Url & Filename. Any error status or network failure makes
            ' NetFileExsist return False.
            If Not (NetFileExsist(Url & Filename)) Then
                If Flg Then
                    MlbOutput("指定URLにファイルがない", Lb, sltime)
                End If
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Download : There is no file in the specified url ")
                Exit Function
            End If
            If Flg Then
                MlbOutput("サーバー接続確認中・・", Lb, sltime)
            End If
            ' Arguments: no credentials, showUI False, 60000 ms connection timeout, overwrite
            ' True. An existing local copy is replaced.
            My.Computer.Network.DownloadFile(Url & Filename, Localpath & Filename, "", "", False, 60000, True, FileIO.UICancelOption.DoNothing)
            ' This status message and the missing-file message below are shown whatever Flg is,
            ' each holding the thread for 1000 ms.
            MlbOutput("サーバー接続確認中・・・", Lb, 1000)
            ' Confirms the file actually landed at Localpath & Filename before reporting success.
            If Not (File.FileExist(Localpath & Filename)) Then
                MlbOutput("ダウンロードされたファイルがありません" & Localpath & Filename, Lb, 1000)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : There are no downloaded files ")
                Exit Function
            End If
            If Flg Then
                MlbOutput("サーバー接続確認中・・・・", Lb, sltime)
            End If
            DownLoadFile = True
        Catch ex As Exception
            ' Any exception, for example a timeout or a write failure, is reported through ErrMsg
            ' and turned into a False result instead of being rethrown.
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            DownLoadFile = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when GetResponse succeeds. HttpWebRequest raises a WebException for
    ''' non-success statuses such as 404, and the Catch turns every exception into False. The
    ''' response is closed to release the connection.
    ''' </summary>
    Private Function NetFileExsist(FilePath As String) As Boolean
        NetFileExsist = False
        Try
            Dim req As HttpWebRequest = DirectCast(HttpWebRequest.Create(FilePath), HttpWebRequest)
            Dim res As HttpWebResponse = DirectCast(req.GetResponse(), HttpWebResponse)
            NetFileExsist = True
            res.Close()
        Catch ex As Exception
            Exit Try
        End Try
    End Function

    ''' <summary>
    ''' Resolves both paths to absolute form, so ".." segments are collapsed before comparing. For
    ''' example, base Documents\DownLoad with name "..\x.exe" resolves to Documents\x.exe and
    ''' returns False.
    ''' </summary>
    Private Function IsInsideFolder(baseFolder As String, target As String) As Boolean
        Dim fullBase As String = IO.Path.GetFullPath(baseFolder)
        ' Appending the separator keeps a sibling such as "DownLoadX\a.exe" from matching the
        ' prefix "DownLoad".
        If Not fullBase.EndsWith(IO.Path.DirectorySeparatorChar.ToString) Then
            fullBase &= IO.Path.DirectorySeparatorChar
        End If
        ' The comparison ignores case, matching Windows path semantics.
        Return IO.Path.GetFullPath(target).StartsWith(fullBase, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Wraps the WinINet InternetGetConnectedState call. Its flags output is discarded, and only
    ''' the Boolean result decides.
    ''' </summary>
    Private Function NetConnectFlg() As Boolean
        NetConnectFlg = False
        Dim flgs As Integer
        If InternetGetConnectedState(flgs, 0) Then
            NetConnectFlg = True
        End If
    End Function

    ''' <summary>
    ''' Checks the published version against the running one using a one-row Excel sheet from the
    ''' server. flg True means the "latest version" message is also shown when no update exists.
    ''' When an update exists, it only tells the user to close the program first and does not
    ''' download anything.
    ''' </summary>
    Public Sub UserChk(flg As Boolean)
        Dim MySheetName As String = "VerSheet$"
        Dim MyAdapter As New OleDb.OleDbDataAdapter
        Dim MyTable As New DataTable
        Dim RegPass As String
        Dim MyDataSet As New DataSet
        Dim MyConn As New OleDb.OleDbConnection
        Dim getVer As String = 0
        Dim currentVer As String
        Try
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Start authentication ")

            ' Flg False suppresses the step-by-step label messages, but the failure box below is
            ' still shown.
            If Not DownLoadFile(Main_F.Label4, 1000, DownLoadUrl, UserFileName, UserLocalPath, False) Then
                MsgBox("認証不可でした", vbOKOnly)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Unable to authenticate ")
                Exit Sub
            End If
            '' //===Excelファイルに接続する
            MyConn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & UserLocalPath & UserFileName & "; Extended Properties=" & Chr(34) & "Excel 8.0;HDR=YES;" & Chr(34))

            '///////////////////////////////////////////////////////////////////
            ' //===検索範囲を指定
            RegPass = "SELECT * from [" & MySheetName & "]  "

            ' HDR=YES in the connection string makes the sheet's first row the column names, so
            ' row("ver") and row("Release_date") refer to header cells.
            MyAdapter = New OleDb.OleDbDataAdapter(RegPass, MyConn)

            '//===データセットを取得
            MyDataSet.Clear()
            MyAdapter.Fill(MyDataSet, "ImpTbl")

            '//===値がNULLならデータテーブルから削除する
            MyTable = MyDataSet.Tables("ImpTbl")
            ' Delete on rows that Fill left Unchanged only marks them Deleted, so the For Each can
            ' continue. AcceptChanges then physically removes them. Rows whose first column is
            ' empty are dropped this way.
            For Each row As DataRow In MyTable.Rows
                If IsDBNull(row(0)) Then
                    row.Delete()
                End If
            Next
            MyTable.AcceptChanges()

            ' Exactly one data row must remain. With zero or several rows the check stops
            ' silently, apart from the console line, and the Finally block still deletes the file.
            If Not 1 = MyTable.Rows.Count Then
                Console.WriteLine("verテーブルが1行ではない")
                Exit Sub
            End If
            Console.WriteLine("verテーブル1行でOK")
            ' ColumChk guards the row("ver") lookup below.
            If Not ColumChk(MyTable, "ver") Then
                Console.WriteLine("指定した列がない")
                Exit Sub
            End If
            Console.WriteLine("指定した列はある")

            ' Only one row is left, so getVer ends up holding that row's ver value.
            For Each row As DataRow In MyTable.Rows
                getVer = row("ver").ToString
                Dim getRelease_date As String = row("Release_date").ToString
                Console.WriteLine(getVer)
                Console.WriteLine(getRelease_date)
            Next

            MyAdapter.Dispose()
            currentVer = My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.Revision
            ' A positive difference means the server's number is higher. For example, ver 1240
            ' minus 1234 gives 6, so the update prompt appears.
            If (CInt(getVer) - CInt(currentVer)) > 0 Then
                If MessageBox.Show("見積書作成の" & vbCrLf & "新しいバージョンが有ります" & vbCrLf & "ダウンロードしますか", "アップデートの確認", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    MessageBox.Show("バージョンアップは見積書作成を終了してから実行してください")
                End If
            Else
                If flg Then
                    MessageBox.Show("最新バージョンです")
                End If
            End If
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : End authentication ")
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        Finally
            ' Runs on every path, including the early Exit Subs, so the downloaded workbook never
            ' stays in the application folder. IO.File.Delete does not throw when the file is
            ' absent.
            IO.File.Delete(UserLocalPath & UserFileName)
            Console.WriteLine(UserLocalPath & UserFileName & "  削除しました")
        End Try
    End Sub

    ''' <summary>
    ''' Renews the licence period online. It downloads and decrypts the authentication file, reads
    ''' Kdate, Rdate and Email from the section named by this machine's VolumeSerialNumber, and
    ''' writes them to the registry when they pass the checks. It returns True only when the
    ''' registry was actually updated. An unchanged Kdate, or any failed check, returns False.
    ''' </summary>
    Public Function NetAuthentication(lb As Label, tim As Integer) As Boolean
        NetAuthentication = False
        ' Clears files left by an earlier run so the download and decryption start from a clean
        ' state.
        IO.File.Delete(VerLocalPath & NetAuthenticationEncFileName)
        IO.File.Delete(VerLocalPath & NetAuthenticationDecFileName)
        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : NetAuthentication Start")
        Dim HDID As String = sekisan.VolumeSerialNumber()
        MlbOutput("ネットで認証確認中", lb, tim)
        NetAuthentication = False
        ' Flg True here, so the connection progress is shown on lb.
        If Not DownLoadFile(lb, tim, DownLoadUrl, NetAuthenticationEncFileName, VerLocalPath, True) Then
            MsgBox("ネット認証不可でした", vbOKOnly)
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : ネット認証不可でした ")
            Exit Function
        End If
        ' Decrypts into the plain-text name in the same folder. The INI.ReadINIglo calls below
        ' read the values from it.
        DecryptFile(VerLocalPath & NetAuthenticationEncFileName, VerLocalPath & NetAuthenticationDecFileName, "Esekisan")
        Console.WriteLine("NetAuthentication復号化完了しました")
        Dim di As New IO.DirectoryInfo(VerLocalPath & NetAuthenticationDecFileName)
        ' Marks the decrypted file hidden for the short time it exists. FileSystemInfo.Attributes
        ' works on a file path even through DirectoryInfo.
        di.Attributes = di.Attributes Or IO.FileAttributes.Hidden

        Dim Sk_Kdate As String = INI.ReadINIglo(HDID, "Kdate", Nothing)
        Dim Rdate As String = INI.ReadINIglo(HDID, "Rdate", Nothing)
        Dim Email As String = INI.ReadINIglo(HDID, "Email", Nothing)
        Dim K_Kdate As Date
        Dim K_Rdate As Date

        ' Loads the stored licence values so the server's Kdate can be compared with the current
        ' one.
        RegSetting.Settings.LoadFromRegistry()

        ' If the server's Kdate parses and equals the stored Kdate, there is nothing to renew. The
        ' temporary files are removed and the function returns False.
        If Date.TryParse(Sk_Kdate, K_Kdate) AndAlso Date.Compare(RegSetting.Settings.Instance.Kdate, K_Kdate) = 0 Then
            IO.File.Delete(VerLocalPath & NetAuthenticationEncFileName)
            IO.File.Delete(VerLocalPath & NetAuthenticationDecFileName)
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : There was not update information")
            MlbOutput("更新情報はありませんでした", lb, tim)
            Exit Function
        End If

        ' Each nested check names its failing step in the label and log: Kdate or Rdate not
        ' parseable, period too short, or Email empty.
        If Date.TryParse(Sk_Kdate, K_Kdate) Then
            If Date.TryParse(Rdate, K_Rdate) Then
                ' The new expiry must be at least three months after the registration date. For
                ' example, Rdate on the 10th of a month needs Kdate on or after the 10th three
                ' months later. One day earlier fails the check.
                If Date.Compare(K_Kdate, K_Rdate.AddMonths(3)) >= 0 Then
                    ' In VB, comparing a String with vbNullString is True for both Nothing and "",
                    ' so a missing key and an empty value are both rejected.
                    If Not Email = vbNullString Then
                        RegSetting.Settings.Instance.Kdate = K_Kdate
                        RegSetting.Settings.Instance.Rdate = K_Rdate
                        RegSetting.Settings.Instance.Email = Email
                        RegSetting.Settings.SaveToRegistry()
                        RegSetting.RegCopy()
                        File.LimitDate = K_Kdate
                        ' Datecnt is the number of days from today to the new expiry. A negative
                        ' value means the date has already passed, which sets LimitFlg. AllKikan
                        ' is the whole licence span in days, and ProgressBarSet presumably uses
                        ' both.
                        Datecnt = DateDiff(DateInterval.Day, Date.Today, File.LimitDate)
                        AllKikan = DateDiff(DateInterval.Day, K_Rdate, K_Kdate)
                        LimitFlg = Datecnt < 0
                        ProgressBarSet()
                        MlbOutput("ネット認証更新しました", lb, 1000)
                        NetAuthentication = True
                        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Network authentication, updated")
                    Else
                        MlbOutput("ネット認証更新できませんでした(Email)", lb, 1000)
                        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Network authentication, updating failed(Email)")
                    End If
                Else
                    MlbOutput("ネット認証更新できませんでした(kikanchk)", lb, 1000)
                    My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Network authentication, updating failed(kikanchk)")
                End If
            Else
                MlbOutput("ネット認証更新できませんでした(Rdate)", lb, 1000)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Network authentication, updating failed(Rdate)")
            End If
        Else
            MlbOutput("ネット認証更新できませんでした(Kdate)", lb, 1000)
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Network authentication, updating failed(Kdate)")
        End If
        ' Reached on every path past the early exit, success or failure, so the decrypted data
        ' never stays on disk.
        IO.File.Delete(VerLocalPath & NetAuthenticationEncFileName)
        IO.File.Delete(VerLocalPath & NetAuthenticationDecFileName)
        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : NetAuthentication End")
    End Function

    ''' <summary>
    ''' Only asks the user to pick a .pez authentication file and stores the choice in DlogFile. It
    ''' returns True when a file was chosen. Processing happens separately in LoadPez.
    ''' </summary>
    Public Function FileAuthentication(lb As Label, tim As Integer) As Boolean
        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : FileAuthentication Start")
        ' Reuses the dialog owned by the F_About form, so its settings from earlier uses are
        ' overwritten here each time.
        Dim dlg As OpenFileDialog = F_About.OpenFileDialog1
        Dim bf As String
        Try
            MlbOutput("認証確認用ファイルを指定してください", lb, tim)
            FileAuthentication = False
            ' Last folder used, saved by LoadPez. An empty value leaves the dialog's initial
            ' folder to its default.
            bf = INI.ReadINI("Authentication", "PezFilePath", "")

            dlg.Title = "pezファイルを指定してください"
            dlg.AddExtension = True
            dlg.CheckFileExists = False
            dlg.CheckPathExists = True
            dlg.Filter = "認証ファイル (*.pez)|*.pez"
            dlg.FilterIndex = 1
            dlg.InitialDirectory = bf
            dlg.FileName = Nothing
            'ダイアログを表示する
            If dlg.ShowDialog() = DialogResult.OK Then
                DlogFile = dlg.FileName
            Else
                DlogFile = Nothing
            End If

            ' Cancel leaves DlogFile as Nothing and the result False.
            If Not IsNothing(DlogFile) Then
                FileAuthentication = True
            Else
                FileAuthentication = False
                Exit Function
            End If

        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            FileAuthentication = False
        End Try
    End Function

    ''' <summary>
    ''' The file-based counterpart of NetAuthentication, with the same checks and registry update.
    ''' The values come from a user-chosen .pez file read through INI.ReadINIpri, and the result is
    ''' True only when the registry was updated.
    ''' </summary>
    Public Function LoadPez(FileName As String, Lb As Label, tim As Integer) As Boolean
        Dim HDID As String = sekisan.VolumeSerialNumber()
        Try
            LoadPez = False
            ' Exit Try with LoadPez already False returns False without touching any file.
            If FileName = "" Then Exit Try
            ' The decrypted file is named from the chosen file via File.MyPathfromFileExt plus
            ' ".txt", and it is written into VerLocalPath, not next to the source file.
            FileAuthenticationDecFileName = File.MyPathfromFileExt(FileName) & ".txt"

            DecryptFile(FileName, VerLocalPath & FileAuthenticationDecFileName, "Esekisan")
            Console.WriteLine("FileAuthentication復号化完了しました")
            Dim di As New IO.DirectoryInfo(VerLocalPath & FileAuthenticationDecFileName)
            di.Attributes = di.Attributes Or IO.FileAttributes.Hidden

            ' Values are read from the section named by this machine's VolumeSerialNumber, so a
            ' file issued for another machine yields Nothing and fails at the Kdate check.
            Dim Pe_kdate As String = INI.ReadINIpri(HDID, "Kdate", Nothing)
            Dim Prdate As String = INI.ReadINIpri(HDID, "Rdate", Nothing)
            Dim PEmail As String = INI.ReadINIpri(HDID, "Email", Nothing)
            Dim Pk_Kdate As Date
            Dim Pk_Rdate As Date

            RegSetting.Settings.LoadFromRegistry()
            ' An unchanged Kdate leaves through Exit Try. This skips the PezFilePath write at the
            ' end, so the folder is remembered only when processing runs to completion.
            If Date.TryParse(Pe_kdate, Pk_Kdate) AndAlso Date.Compare(RegSetting.Settings.Instance.Kdate, Pk_Kdate) = 0 Then
                IO.File.Delete(VerLocalPath & FileAuthenticationDecFileName)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : There was not update information")
                MlbOutput("更新情報はありませんでした", Lb, tim)
                Exit Try
            End If

            If Date.TryParse(Pe_kdate, Pk_Kdate) Then
                If Date.TryParse(Prdate, Pk_Rdate) Then
                    ' Same three-month minimum between Rdate and Kdate as in NetAuthentication.
                    If Date.Compare(Pk_Kdate, Pk_Rdate.AddMonths(3)) >= 0 Then
                        ' "= Nothing" on a String is also True for "", so an empty Email fails
                        ' here.
                        If Not PEmail = Nothing Then
                            RegSetting.Settings.Instance.Kdate = Pk_Kdate
                            RegSetting.Settings.Instance.Rdate = Pk_Rdate
                            RegSetting.Settings.Instance.Email = PEmail
                            RegSetting.Settings.SaveToRegistry()
                            RegSetting.RegCopy()
                            File.LimitDate = Pk_Kdate
                            Datecnt = DateDiff(DateInterval.Day, Date.Today, File.LimitDate)
                            AllKikan = DateDiff(DateInterval.Day, Pk_Rdate, Pk_Kdate)
                            LimitFlg = Datecnt < 0
                            ProgressBarSet()
                            MlbOutput("ファイル認証更新しました", Lb, 1000)
                            LoadPez = True
                            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : File authentication, updated")
                        Else
                            MlbOutput("ファイル認証更新できませんでした(Email)", Lb, 1000)
                            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : File authentication, updating failed(Email)")
                        End If
                    Else
                        MlbOutput("ファイル認証更新できませんでした(kikanchk)", Lb, 1000)
                        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : File authentication, updating failed(kikanchk)")
                    End If
                Else
                    MlbOutput("ファイル認証更新できませんでした(Rdate)", Lb, 1000)
                    My.Application.Log.WriteEntry(DateTime.Now.ToString & " : File authentication, updating failed(Rdate)")
                End If
            Else
                MlbOutput("ファイル認証更新できませんでした(Kdate)", Lb, 1000)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : File authentication, updating failed(Kdate)")
            End If

            ' Removes the decrypted file on both the success and the failed-check paths. The Catch
            ' block removes it on error.
            IO.File.Delete(VerLocalPath & FileAuthenticationDecFileName)
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : FileAuthentication End")
            ' Depends on DlogFile having been set by FileAuthentication.
            INI.WriteINI("Authentication", "PezFilePath", File.MyPathfromPath(DlogFile))
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            ' Any failure, for example a decryption error or a bad path, yields False and removes
            ' the temporary file.
            LoadPez = False
            IO.File.Delete(VerLocalPath & FileAuthenticationDecFileName)
        End Try
    End Function

    ''' <summary>
    ''' Checks the server's version file and offers to download a newer installer into
    ''' SekisanDownLoadPath, then opens that folder. flg True also reports "latest version" when no
    ''' update is offered. The label text in use on entry is restored in Finally, whatever the
    ''' outcome.
    ''' </summary>
    Public Sub VerUpDateChk(flg As Boolean)
        ' Saved so the status label can be put back after the progress messages overwrite it.
        Dim GetSaveStr As String = Main_F.Label4.Text
        Dim lb As Label = Main_F.Label4
        MlbOutput("新しいバージョンを確認しています", lb, 1000)

        Dim Getver As String = 0
        Dim GetVerT As String
        Dim currentVerStr As String
        Try
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Confirm version ")
            ' A 300 ms delay per progress message keeps the check quicker than the default message
            ' time.
            If Not DownLoadFile(lb, 300, DownLoadUrl, VerAfileName, VerLocalPath, True) Then
                MsgBox("バージョンチェック不可でした", vbOKOnly)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : It was not possible to check the version ")
                Exit Sub
            End If
            ' Decrypts into the ini name. The INI.ReadINIver calls below read NumVer, UpDate and
            ' FileName from it.
            DecryptFile(VerLocalPath & VerAfileName, VerLocalPath & VerFfileName, "Esekisan")
            Console.WriteLine("復号化完了しました")
            currentVerStr = My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.Revision
            ' The default "0000" converts to 0, so a missing NumVer never counts as newer.
            Getver = INI.ReadINIver("Ver", "NumVer", "0000")
            GetVerT = INI.ReadINIver("Ver", "UpDate", "")
            Dim GetFileName As String = Trim(INI.ReadINIver("Ver", "FileName", ""))
            ' Both version files are deleted as soon as the values are in memory. The Catch block
            ' repeats the deletion if an exception occurs first.
            IO.File.Delete(VerLocalPath & VerFfileName)
            IO.File.Delete(VerLocalPath & VerAfileName)
            Console.WriteLine(VerLocalPath & VerFfileName & "  削除しました")
            Console.WriteLine(VerLocalPath & VerAfileName & "  削除しました")
            Console.WriteLine(Getver)
            Console.WriteLine(GetVerT)
            Console.WriteLine("====================================")
            Console.WriteLine("inipath  : " & INI.INIPath.ToString)
            Console.WriteLine("GetVerDate   : " & GetVerT)
            Console.WriteLine("CInt(GetVer) ：" & CInt(Getver))
            Console.WriteLine("Getdownfilename = : " & GetFileName)
            Console.WriteLine("====================================")

            ' A higher server number only leads to an offer if the installer named by FileName is
            ' actually present at the download URL.
            If (CInt(Getver) - CInt(currentVerStr)) > 0 Then
                ' A missing installer is reported to the user as "latest version" when flg is
                ' True, after a 2-second pause.
                If Not NetFileExsist(DownLoadUrl & GetFileName) Then
                    Threading.Thread.Sleep(2000)
                    My.Application.Log.WriteEntry(DateTime.Now.ToString & " : There is no file in the specified URL ")
                    If flg Then
                        MessageBox.Show("最新バージョンです")
                    End If
                    Exit Sub
                End If
                Console.WriteLine("指定URLにファイルが有る")
                MlbOutput("新しいバージョンを確認しています", lb, 1000)
                If MessageBox.Show("見積書作成の" & vbCrLf & "新しいバージョンが有ります" & vbCrLf & "ダウンロードしますか", "アップデートの確認", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    ' FileName comes from the server. An empty name, or one that resolves outside
                    ' the download folder (for example, one containing ".."), is rejected before
                    ' anything is written.
                    If GetFileName = "" OrElse Not IsInsideFolder(SekisanDownLoadPath, SekisanDownLoadPath & GetFileName) Then
                        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Invalid download file name : " & GetFileName)
                        Exit Sub
                    End If
                    ' If the folder cannot be created, nothing is downloaded and the procedure
                    ' ends quietly.
                    If Not File.PathExist(SekisanDownLoadPath) Then
                        If Not File.CreateFolder(SekisanDownLoadPath) Then
                            Exit Sub
                        End If
                    End If

                    ' An existing file of the same name is overwritten only after the user
                    ' confirms.
                    If File.FileExist(SekisanDownLoadPath & GetFileName) Then
                        If MessageBox.Show("ダウンロードするファイルはすでにあります" & vbCrLf & GetFileName & vbCrLf &
                             "ダウンロードするとファイルは上書きされます " & vbCrLf & "ダウンロードしますか？", "確認", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub
                    End If
                    My.Computer.Network.DownloadFile(DownLoadUrl & GetFileName, SekisanDownLoadPath & GetFileName, "", "", False, 60000, True, FileIO.UICancelOption.DoNothing) 'Monoでは進行状況の画面(showUI)を出すと例外になる
                    MessageBox.Show("ダウンロードしました" & vbCrLf & GetFileName & vbCrLf & "セットアップは見積書作成を閉じてから実行してください")
                    ' Opens the download folder so the user can start the installer after closing
                    ' this program. The start info is passed through File.XdgOpenSet before
                    ' Process.Start.
                    Dim Info As New ProcessStartInfo(SekisanDownLoadPath)
                    File.XdgOpenSet(Info)
                    System.Diagnostics.Process.Start(Info)
                End If
            Else
                If flg Then
                    MessageBox.Show("最新バージョンです")
                End If
            End If
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : End authentication ")
            MlbOutput("バージョンチェック完了", lb, 1000)
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            IO.File.Delete(VerLocalPath & VerFfileName)
            IO.File.Delete(VerLocalPath & VerAfileName)
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Due to an error " & VerLocalPath & VerFfileName & "  It has been deleted")
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Due to an error " & VerLocalPath & VerAfileName & "  It has been deleted")
        Finally
            Getver = Nothing
            GetVerT = Nothing
            currentVerStr = Nothing
            ' Restores the label text captured on entry, on every path including errors.
            Main_F.Label4.Text = GetSaveStr
            Main_F.Label4.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Uploads LocalPath &amp; UpFile over FTP to Url &amp; UpFile and returns True once the server
    ''' has answered. Flg only controls the label progress messages, while a missing local file
    ''' always shows a message box. Failures are logged rather than shown.
    ''' </summary>
    Public Function UpLoadfile(Url As String, UpFile As String, LocalPath As String, Flg As Boolean) As Boolean
        Dim FtpReq As FtpWebRequest
        Dim FtpStream As IO.Stream
        Dim FrmStream As IO.FileStream
        Dim WebClientReq As WebClient
        Dim lb As Label
        Try
            UpLoadfile = False
            lb = Main_F.Label4
            WebClientReq = New WebClient()
            ' Offline means an immediate False result, with a label message only when Flg is True.
            If Not NetConnectFlg() Then
                If Flg Then MlbOutput("ネットに接続できてない", lb, 500)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Upload :  I can not connect to the network ")
                Exit Try
            End If

            If Flg Then MlbOutput("ネットに接続できている", lb, 500)
            If Not (File.FileExist(LocalPath & UpFile)) Then
                MsgBox("uloadするファイルがありません" & vbCrLf & LocalPath & UpFile, vbOKOnly)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " :UpLoad :  There are no files to upload ")
                Exit Try
            End If
            If Flg Then MlbOutput("アップロードするファイルは存在します", lb, 500)

            ' The target URI is Url plus the same file name, so the remote file takes the local
            ' file's name.
            FtpReq = DirectCast(WebRequest.Create(New Uri(Url & UpFile)), FtpWebRequest)
            FtpReq.Credentials = New NetworkCredential("*********", "**********")
            FtpReq.Method = WebRequestMethods.Ftp.UploadFile
            FtpReq.KeepAlive = False
            If Flg Then MlbOutput("バイナリモードで転送する", lb, 500)
            FtpReq.UseBinary = True
            ' Active mode, binary transfer, and KeepAlive False: the control connection closes
            ' after this single upload.
            FtpReq.UsePassive = False

            FtpStream = FtpReq.GetRequestStream()
            FrmStream = New IO.FileStream(LocalPath & UpFile, IO.FileMode.Open,
                           IO.FileAccess.Read)
            ' Copies the file in 1024-byte chunks. A Read result of 0 marks the end of the file,
            ' so an empty file sends no data and still completes.
            Dim buffer(1023) As Byte
            While True
                Dim bytesRead As Integer = FrmStream.Read(buffer, 0, buffer.Length)
                If bytesRead = 0 Then Exit While
                FtpStream.Write(buffer, 0, bytesRead)
            End While
            FrmStream.Close()
            FtpStream.Close()
            ' Closing the request stream first finishes the upload. GetResponse then returns the
            ' server's final status, which is written to the console.
            Dim FTPres As FtpWebResponse = DirectCast(FtpReq.GetResponse(), FtpWebResponse)
            Console.WriteLine("{0}: {1}", FTPres.StatusCode, FTPres.StatusDescription)
            FTPres.Close()
            UpLoadfile = True
        Catch ex As Exception
            Console.WriteLine("Function UpLoadfileでエラー発生   " & ex.Message & ex.StackTrace & "Upload")
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Error occurred(Function UpLoadfile)   " & ex.Message & ex.StackTrace & "Upload")
            UpLoadfile = False
        Finally
            ' Makes sure the local file handle is released even when the upload fails partway.
            If FrmStream IsNot Nothing Then FrmStream.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs the start-up registration check. It creates the registry settings on first use, keeps
    ''' the stored Version and My.Settings in step with the running build, compares the stored RegId
    ''' with this machine's VolumeSerialNumber, increments the start Count, and removes the older
    ''' registry key. RegSetting.RegCopy and RegClone are called after each save.
    ''' </summary>
    Public Sub FarstRegChk(lb As Label)
        Dim reg As Integer
        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : FarstRegChk Start")
        Dim HDID As String = VolumeSerialNumber.ToString
        Console.WriteLine("FarstRegChk  My.Settings.RegSetFlg = " & My.Settings.RegSetFlg)
        ' regkey was opened when the module loaded, so this reflects the registry state at that
        ' moment.
        If regkey Is Nothing Then
            Console.WriteLine("FarstRegChk⇒レジストリに登録されていない")

            Console.WriteLine("FarstRegChk⇒レジストリに書き込み")

            RegSetting.Settings.Instance.Fdate = Date.Today
            RegSetting.Settings.Instance.Rdate = Date.Today
            RegSetting.Settings.Instance.Version = (My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.Revision).ToString
            RegSetting.Settings.Instance.RegId = MojiEnc(VolumeSerialNumber)
            ' RegSetFlg already True while the registry key is missing means the settings were
            ' written before, so the expiry is set to tomorrow instead of granting a new trial
            ' period.
            If My.Settings.RegSetFlg Then
                RegSetting.Settings.Instance.Kdate = Date.Today.AddDays(1)
                MlbOutput("購入期限を残り1日に", lb, 1000)
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Registry Fault in setting RegSetFlgはTrue")
                Console.WriteLine("FarstRegChk  My.Settings.RegSetFlg = " & My.Settings.RegSetFlg)
            Else
                ' A genuine first start gets an expiry three months from today, and the flag is
                ' persisted so a later registry reset falls into the branch above.
                RegSetting.Settings.Instance.Kdate = Date.Today.AddMonths(3)
                My.Settings.RegSetFlg = True
                My.Settings.Save()
                My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Usually, the first start")
            End If

            ' Writes the new values, then calls INI.WriteINI to set the authentication type in the
            ' ini file.
            RegSetting.Settings.SaveToRegistry()
            RegSetting.RegCopy()
            INI.WriteINI("Authentication", "type", "ネットで更新")
        Else
            Console.WriteLine("FarstRegChk⇒レジストリに登録済み")
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : FarstRegChk⇒Registered")
        End If
        ' Reloads from the registry on both branches, so the checks below always use stored
        ' values.
        RegSetting.Settings.LoadFromRegistry()
        ' An empty RegId is refilled from the current serial, so the mismatch check below passes
        ' for it.
        If RegSetting.Settings.Instance.RegId = "" Then
            RegSetting.Settings.Instance.RegId = MojiEnc(VolumeSerialNumber)
        End If
        Dim verstr = (My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.Revision).ToString
        ' A changed digit-joined version string means this build is starting for the first time.
        ' My.Settings.Upgrade carries over the previous build's user settings, and RegSetFlg is
        ' set to True.
        If Not (verstr = RegSetting.Settings.Instance.Version) Then
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : Ver " & verstr & " First start")
            My.Settings.Upgrade()
            RegSetting.Settings.Instance.Version = verstr
            My.Settings.RegSetFlg = True
            My.Settings.Save()
        End If
        ' The stored RegId must decode with MojiDec back to this machine's VolumeSerialNumber. On
        ' a mismatch the details are shown, copied to the clipboard and logged, but start-up
        ' continues.
        If Not (MojiDec(RegSetting.Settings.Instance.RegId) = VolumeSerialNumber) Then
            MessageBox.Show("RegId     : " & RegSetting.Settings.Instance.RegId & vbCrLf & "HDID      : " & VolumeSerialNumber & vbCrLf & "使用期限   ：" & RegSetting.Settings.Instance.Kdate.ToLongDateString & vbCrLf & "登録確認日 ：" & RegSetting.Settings.Instance.Rdate.ToLongDateString & vbCrLf & vbCrLf & "登録情報に異常があります" & vbCrLf & "上記内容をクリップボードにコピーしました " & vbCrLf & "メールで内容を作者に送って下さい", "登録情報の確認")
            Clipboard.SetDataObject("RegId    : " & RegSetting.Settings.Instance.RegId & vbCrLf & "HDID    : " & VolumeSerialNumber & vbCrLf & "使用期限   ：" & RegSetting.Settings.Instance.Kdate.ToLongDateString & vbCrLf & "登録確認日 ：" & RegSetting.Settings.Instance.Rdate.ToLongDateString & vbCrLf, True)
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : 登録IDに異常あり")
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : RegId : " & RegSetting.Settings.Instance.RegId)
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : HDID  : " & VolumeSerialNumber)
        End If
        ' Counts starts, saving after each increment.
        reg = RegSetting.Settings.Instance.Count
        RegSetting.Settings.Instance.Count = reg + 1
        RegSetting.Settings.SaveToRegistry()
        RegSetting.RegCopy()
        ' regkeyold was opened at module load. Its presence triggers removal of the old key.
        If Not regkeyold Is Nothing Then
            RegSetting.RegDelateold()
            My.Application.Log.WriteEntry(DateTime.Now.ToString & " : FarstRegChk⇒Delete old registry")
        End If
        My.Application.Log.WriteEntry(DateTime.Now.ToString & " : FarstRegChk⇒End")
        ' Called last, after all registry writes for this start are saved.
        RegSetting.RegClone()
    End Sub

End Module
