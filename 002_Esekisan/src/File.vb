' Creates, upgrades and checks the password-protected Access estimate files through the ACE OLE DB
' provider and ADOX, and also holds small helpers for paths, file dialogs and the help window.
' FileNew calls Dbcreate to build the empty schema at sekisan.NewFilePath, then copies default
' rows from the template at sekisan.DefFilePath and ends with a Ver row. VerChk reads that Ver row
' when a file is opened. It walks older data versions forward, 1.8 to 2.0 through TblUpdate1 to
' 2.1 and then TblUpdate2 to DataVer, and accepts the file only at DataVer with the Dataname name.
' The help helpers share hProcess: HelpShow sets it, ProcessFlg falls back to it and HelpClose
' clears it. BunChk compares the category sheet of an Excel master file with the template's
' category rows.
Imports System.IO

''' <summary>
''' Inside this module the name File refers to the module itself, which is why the code below writes
''' System.IO.File in full when it means the file-system class.
''' </summary>
Module File
    Public Majistr As String = "support@maker.example"
    Public LimitDate As Date
    ''' <summary>
    ''' This must equal the Ver stored in a file for VerChk to accept it. FileNew writes it into
    ''' every new file, and the last upgrade step (TblUpdate2) writes it into Ver.
    ''' </summary>
    Public Const DataVer As String = "2.2"
    ''' <summary>
    ''' VerChk accepts a file only when the Name in its Ver row equals this, and FileNew writes it
    ''' into that row.
    ''' </summary>
    Public Const Dataname As String = "Esekisan"
    Public Const DbPassword As String = "9999919"
    ''' <summary>
    ''' FileNew writes this as 見積コード into the one 計算基準 row it creates, and TblUpdate2 writes it into
    ''' every 計算基準 row that existed before that upgrade; rows TblUpdate2 adds get a 見積マスタ code
    ''' instead.
    ''' </summary>
    Public Const MitumoriDefCode As String = "*********"
    ''' <summary>
    ''' Set by HelpShow when it starts the help program and cleared by HelpClose; ProcessFlg counts
    ''' it only when the lookup by name finds nothing and the process is still running.
    ''' </summary>
    Public hProcess As Process
    ''' <summary>
    ''' First sends a close request, and kills the process when CloseMainWindow returns False, as it
    ''' does when there is no main window or the request cannot be sent. If ProcessFlg finds the
    ''' help by name while hProcess is Nothing, the call on hProcess throws, and the catch only asks
    ''' the user to close the help by hand.
    ''' </summary>
    Public Sub HelpClose()
        Try
            If ProcessFlg("EsekisanHelp") = True Then
                If hProcess.CloseMainWindow = False Then
                    hProcess.Kill()
                End If
                ' Close and Dispose release this program's handle on the process, and clearing
                ' hProcess makes later calls behave as though the help was never started by
                ' HelpShow.
                hProcess.Close()
                hProcess.Dispose()
                hProcess = Nothing
            End If
        Catch ex As Exception
            MsgBox("ヘルプファイルは手動で閉じてください")
        End Try
    End Sub
    ''' <summary>
    ''' Brings up the help program and passes the request to it through the INI file. A running help
    ''' is only activated; otherwise it is started and its process is kept in hProcess. Key, Lbl and
    ''' Flg = True go to section Help_F on every call that passes the existence check and the start
    ''' or activation, whichever branch was taken.
    ''' </summary>
    Public Sub HelpShow(Key As Integer, Lbl As String)
        Try
            ' When this check fails, nothing is started and no INI value is written.
            If FileExist(VerLocalPath & HelpFileName) = False Then
                MsgBox(VerLocalPath & HelpFileName & vbCrLf & "ファイルがないため起動できません")
                Exit Sub
            End If
            If ProcessFlg("EsekisanHelp") = True Then
                ' With hProcess set, the window is found by process Id; without it, only by the
                ' title EsekisanHelp, which covers a help that HelpShow did not start.
                If hProcess Is Nothing Then AppActivate("EsekisanHelp") Else AppActivate(hProcess.Id) 'Monoでは題名で探せない
            Else
                ' The path is built with Path.Combine from the program's own directory, and the
                ' returned process object is what HelpClose and ProcessFlg later work with.
                hProcess = Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, HelpFileName)) 'Monoは「\」の混じるパスでは.configを読まない
            End If
            ' These are written after the start or activation, so a running help and a newly
            ' started one get the same three values. An exception here lands in the same generic
            ' message as a failed start.
            WriteINI("Help_F", "Key", Key)
            WriteINI("Help_F", "Label", Lbl)
            WriteINI("Help_F", "Flg", True)

        Catch ex As Exception
            MsgBox("ヘルプファイルを開くとき予想できないエラーが発生しました")

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one process is found for Sstr. It concatenates the names of the
    ''' found processes and tests the result for emptiness. Example: two matching processes give a
    ''' two-name string and True; none found and no live hProcess give an empty string and False.
    ''' </summary>
    Public Function ProcessFlg(Sstr As String) As Boolean
        Dim Flg As Boolean = False
        Dim p() As System.Diagnostics.Process
        p = System.Diagnostics.Process.GetProcessesByName(Sstr) '"Excel"
        ' Monoでは他のプログラムの名前はどれも"mono-sgen"になるので、HelpShowが起動したものはhProcessで見る
        If p.Length = 0 AndAlso hProcess IsNot Nothing AndAlso Not hProcess.HasExited Then p = {hProcess}
        Dim nullstr As String = String.Empty
        For Each hProcess As System.Diagnostics.Process In p
            nullstr += hProcess.ProcessName
        Next
        If nullstr <> String.Empty Then
            Flg = True
        Else
            Flg = False
        End If
        Return Flg
    End Function
    ''' <summary>
    ''' Shows the dialog for choosing an estimate file to import, limited to *.sdfc, and returns the
    ''' chosen full path. It returns Nothing on cancel or on any error, which is first reported
    ''' through ErrMsg. An OpenFilePath of Nothing or "" starts in My Documents, because VB's =
    ''' Nothing test is also True for an empty string.
    ''' </summary>
    Public Function Get_ImpFileName(Dlog As OpenFileDialog, OpenFilePath As String) As String
        Try
            If OpenFilePath = Nothing Then OpenFilePath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            Dlog.Title = "見積書ファイルを指定してください"
            Dlog.AddExtension = True
            ' With CheckFileExists False, a typed name of a file that does not exist is still
            ' returned, so the result gives no guarantee the file is there.
            Dlog.CheckFileExists = False
            Dlog.CheckPathExists = True
            Dlog.Filter = "見積ファイル (*.sdfc)|*.sdfc"
            Dlog.FilterIndex = 1
            Dlog.InitialDirectory = OpenFilePath
            ' Clearing FileName stops the dialog from offering the name chosen the last time the
            ' same dialog object was shown.
            Dlog.FileName = Nothing

            ' ShowDialog blocks until the dialog closes; only OK yields a name, while Cancel or
            ' closing the window yields Nothing.
            If Dlog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Return Dlog.FileName
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the root of a path without its trailing separator by cutting the root before its
    ''' first backslash. Example: for C:\Data\a.sdfc the root is C:\, the backslash is at index 2, i
    ''' becomes 3 and the result is C:. A UNC path such as \\srv\share\a has a root starting with a
    ''' backslash, so i is 1 and the result is empty. A root without a backslash, or no path, comes
    ''' back unchanged.
    ''' </summary>
    Public Function MyPathfromRootA(PathFile As String) As String
        Dim i As Integer

        If PathFile = Nothing Then

            MyPathfromRootA = ""
        Else
            'パスを表す文字列からルート部分を返す
            MyPathfromRootA = IO.Path.GetPathRoot(PathFile)
        End If
        '最初の\までを返す
        i = MyPathfromRootA.IndexOf("\") + 1
        If i > 0 Then
            MyPathfromRootA = MyPathfromRootA.Substring(0, i - 1)
        End If
    End Function


    ''' <summary>
    ''' Same dialog setup as Get_ImpFileName, except the filter also offers *.dsh as a second entry;
    ''' FilterIndex 1 keeps *.sdfc selected at first, so the user must switch entries to see the
    ''' other type.
    ''' </summary>
    Public Function Get_OpenFileName(Dlog As OpenFileDialog, OpenFilePath As String) As String
        Try
            If OpenFilePath = Nothing Then OpenFilePath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            Dlog.Title = "見積書ファイルを指定してください"
            Dlog.AddExtension = True
            Dlog.CheckFileExists = False
            Dlog.CheckPathExists = True
            Dlog.Filter = "見積ファイル (*.sdfc)|*.sdfc|旧積算ファイル (*.dsh)|*.dsh"
            Dlog.FilterIndex = 1
            Dlog.InitialDirectory = OpenFilePath
            Dlog.FileName = Nothing

            If Dlog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Return Dlog.FileName
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Mono 6.8 cannot shell-open a document or folder by its name (Win32Exception), so on Linux the
    ''' start info is turned into the desktop's xdg-open given it (with "/" for the program's "\",
    ''' which MONO_IOMAP maps only inside the program).
    ''' </summary>
    Public Sub XdgOpenSet(ByVal Info As ProcessStartInfo)
        ' On any other platform the caller's start info is left untouched.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Example: a FileName of docs\manual.pdf becomes the argument "docs/manual.pdf" with
            ' the quotes included, so a path with spaces reaches xdg-open as one argument. Any
            ' Arguments the caller had set are replaced.
            Info.Arguments = """" & Info.FileName.Replace("\", "/") & """"
            Info.FileName = "xdg-open"
        End If
    End Sub

    ''' <summary>
    ''' ファイル存在チェック
    ''' </summary>
    ''' <param name="StrPath">ファイルパス</param>
    ''' <returns>Boolean_True存在、False無し</returns>

    Public Function FileExist(StrPath As String) As Boolean
        ' File.Exists answers False instead of throwing for a null, empty or malformed path and
        ' for a folder, so this check raises nothing.
        Dim bRet As Boolean
        bRet = System.IO.File.Exists(StrPath)
        Return bRet
    End Function

    ''' <summary>
    ''' フォルダー作成
    ''' </summary>
    ''' <param name="StrPath">作成したいPath</param>
    ''' <returns>True  False</returns>
    ''' <remarks></remarks>
    Public Function CreateFolder(StrPath As String) As Boolean
        ' Directory.CreateDirectory also creates every missing parent and succeeds when the folder
        ' already exists, so True means the folder is present afterwards. Nothing or "" returns
        ' False without a message, while other failures go through ErrMsg first.
        Try
            If StrPath = Nothing Then
                Return False
            End If
            IO.Directory.CreateDirectory(StrPath)
            Return True
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            Return False
        End Try

    End Function

    ''' <summary>
    ''' フォルダー存在チェック
    ''' </summary>
    ''' <param name="StrPath">チェックしたいPath</param>
    ''' <returns>True  False</returns>
    ''' <remarks></remarks>
    Public Function PathExist(StrPath As String) As Boolean
        Dim bRet As Boolean

        ' Checked before Directory.Exists so that both Nothing and an empty string give False
        ' directly, since the = Nothing test matches both.
        If StrPath = Nothing Then
            Return False
        End If

        bRet = IO.Directory.Exists(StrPath)
        Return bRet
    End Function
    ''' <summary>
    ''' Unlike the other MyPathfrom helpers, this one looks at the disk. An existing file gives its
    ''' folder, an existing folder is returned as it is, and anything else, or no path, gives "".
    ''' Example: C:\Est\a.sdfc gives C:\Est when the file exists and "" when it does not.
    ''' </summary>
    Public Function MyPathfromPath(PathFile As String) As String
        'パスを表す文字列からパス部分を返す
        MyPathfromPath = ""
        If PathFile <> Nothing Then
            If System.IO.File.Exists(PathFile) Then
                MyPathfromPath = IO.Path.GetDirectoryName(PathFile)
            ElseIf IO.Directory.Exists(PathFile) = True Then
                MyPathfromPath = PathFile
            End If

        End If

    End Function
    ''' <summary>
    ''' Pure string work through Path.GetFileName; the file need not exist. Example: C:\Est\a.sdfc
    ''' gives a.sdfc.
    ''' </summary>
    Public Function MyPathfromFile(PathFile As String) As String
        If PathFile = Nothing Then
            'パスを表す文字列からファイル名を返す
            MyPathfromFile = ""
        Else
            MyPathfromFile = IO.Path.GetFileName(PathFile)
        End If
    End Function
    ''' <summary>
    ''' Example: C:\Est\a.sdfc gives a; only the last extension is removed, so a.b.sdfc gives a.b.
    ''' </summary>
    Public Function MyPathfromFileExt(PathFile As String) As String

        If PathFile = Nothing Then
            'パスを表す文字列から拡張子なしのファイル名を返す
            MyPathfromFileExt = ""
        Else
            MyPathfromFileExt = IO.Path.GetFileNameWithoutExtension(PathFile)
        End If
    End Function
    ''' <summary>
    ''' Example: C:\Est\a.sdfc gives .sdfc with its dot, and a name without an extension gives an
    ''' empty string.
    ''' </summary>
    Public Function MyPathfromExt(PathFile As String) As String
        'パスを表す文字列から拡張子を返す
        If PathFile = Nothing Then
            MyPathfromExt = ""
        Else
            MyPathfromExt = IO.Path.GetExtension(PathFile)
        End If
    End Function
    ''' <summary>
    ''' Unlike MyPathfromRootA, the separator is kept: C:\Est\a.sdfc gives C:\, and a relative path
    ''' such as Est\a.sdfc gives an empty string.
    ''' </summary>
    Public Function MyPathfromRoot(PathFile As String) As String
        If PathFile = Nothing Then
            'Path root
            MyPathfromRoot = ""

        Else
            'パスを表す文字列からルート部分を返す
            MyPathfromRoot = IO.Path.GetPathRoot(PathFile)

        End If
    End Function

    '新規にファイルを作る関数
    Public Function FileNew() As Boolean
        ' Builds a new estimate file at sekisan.NewFilePath. Dbcreate makes the empty tables, then
        ' default rows of six tables are copied from the template at sekisan.DefFilePath, then one
        ' Ver row is added. The progress bar and Main_F.MsgL are only hidden on the Dbcreate
        ' failure path below.
        Dim BarNew As ToolStripProgressBar = Main_F.ToolStripProgressBar1
        Try

            ' When Dbcreate fails, NewFilePath is reset to the template path, so NewFilePath
            ' points at the default file again instead of at a file that was not built.
            If Dbcreate() = False Then
                BarNew.Visible = False
                Main_F.MsgL.Visible = False
                FileNew = False
                sekisan.NewFilePath = sekisan.DefFilePath
                Exit Function
            End If

            '------------------------------------------------------------------------------
            Dim da_old As New OleDb.OleDbDataAdapter
            Dim da_new As New OleDb.OleDbDataAdapter
            ' One command builder serves every step. Each step points it at the current da_new
            ' before Update, and it then generates the INSERT command from that adapter's SELECT.
            Dim cb As New OleDb.OleDbCommandBuilder
            Dim ds As New DataSet
            Dim dt_old As New DataTable
            Dim dt_new As New DataTable
            Dim cn_old As New OleDb.OleDbConnection
            Dim cn_new As New OleDb.OleDbConnection

            '経費マスタの初期値

            cn_old = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                                                       "Data Source=" & sekisan.DefFilePath &
                                                       ";Jet OLEDB:Database Password=9999919;")
            ' Neither connection is opened explicitly: each Fill and Update opens the closed
            ' connection and closes it again, so the template is only read and the new file only
            ' written.
            cn_new = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                                   "Data Source=" & sekisan.NewFilePath &
                                   ";Jet OLEDB:Database Password=9999919;")

            da_old = New OleDb.OleDbDataAdapter("SELECT  経費マスタ.* " &
                                                          "FROM  " &
                                                          "経費マスタ", cn_old)

            da_new = New OleDb.OleDbDataAdapter("SELECT  経費マスタ.* " &
                                               "FROM  " &
                                               "経費マスタ", cn_new)

            ' Filling the still-empty new table as well gives NewTmp the new file's columns, so
            ' NewRow below produces rows shaped for the new schema.
            da_old.Fill(ds, "OldTmp")

            da_new.Fill(ds, "NewTmp")

            dt_old = ds.Tables("OldTmp")
            dt_new = ds.Tables("NewTmp")

            Dim dr_Tmp As DataRow

            Dim dr_New As DataRow
            For Each dr_Tmp In dt_old.Rows

                dr_New = ds.Tables("NewTmp").NewRow
                dr_New("code") = dr_Tmp("code")
                dr_New("経費名") = dr_Tmp("経費名")

                dr_New("計算基準") = dr_Tmp("計算基準")
                dr_New("順番") = dr_Tmp("順番")
                ' Null rates in the template become 0, while the other columns, nulls included,
                ' are copied as they are.
                If IsDBNull(dr_Tmp("掛率1")) Then
                    dr_New("掛率1") = 0
                Else
                    dr_New("掛率1") = dr_Tmp("掛率1")
                End If
                If IsDBNull(dr_Tmp("掛率2")) Then
                    dr_New("掛率2") = 0
                Else
                    dr_New("掛率2") = dr_Tmp("掛率2")
                End If
                If IsDBNull(dr_Tmp("掛率3")) Then
                    dr_New("掛率3") = 0
                Else
                    dr_New("掛率3") = dr_Tmp("掛率3")
                End If

                dr_New("使用") = dr_Tmp("使用")
                dr_New("分類コード") = dr_Tmp("分類コード")
                dr_New("原価使用") = dr_Tmp("原価使用")
                dr_New.EndEdit()
                ' Every row added this way is in the Added state, so the Update below sends one
                ' INSERT per row.
                ds.Tables("NewTmp").Rows.Add(dr_New)
            Next dr_Tmp

            'dsの内容を更新する
            cb.DataAdapter = da_new
            ' Update runs only after all rows are added. ds.Clear then empties the rows of both
            ' work tables but keeps the table objects, so the next step's Fill does not mix in
            ' these rows.
            da_new.Update(ds, "NewTmp")
            ds.Clear()
            '計算基準の初期値

            da_old = New OleDb.OleDbDataAdapter("SELECT  計算基準.* " &
                                                          "FROM 計算基準 ", cn_old)

            da_new = New OleDb.OleDbDataAdapter("SELECT  計算基準.* " &
                                               "FROM  " &
                                               "計算基準", cn_new)

            da_old.Fill(ds, "OldTmp")
            da_new.Fill(ds, "NewTmp")

            dt_old = ds.Tables("OldTmp")
            dt_new = ds.Tables("NewTmp")

            ' Only the first template row of 計算基準 is copied, because of the Exit For at the end of
            ' the body. Each numeric rate that is null becomes 0, while 諸経費, 消費税, the three names
            ' and the three check flags are copied as they are.
            For Each dr_Tmp In dt_old.Rows

                dr_New = ds.Tables("NewTmp").NewRow

                If IsDBNull(dr_Tmp("原価労務単価")) Then
                    dr_New("原価労務単価") = 0
                Else
                    dr_New("原価労務単価") = dr_Tmp("原価労務単価")
                End If

                If IsDBNull(dr_Tmp("提出労務単価")) Then
                    dr_New("提出労務単価") = 0
                Else
                    dr_New("提出労務単価") = dr_Tmp("提出労務単価")
                End If

                If IsDBNull(dr_Tmp("数量掛率")) Then
                    dr_New("数量掛率") = 0
                Else
                    dr_New("数量掛率") = dr_Tmp("数量掛率")
                End If

                If IsDBNull(dr_Tmp("単価掛率")) Then
                    dr_New("単価掛率") = 0
                Else
                    dr_New("単価掛率") = dr_Tmp("単価掛率")
                End If

                If IsDBNull(dr_Tmp("雑材消耗基準")) Then
                    dr_New("雑材消耗基準") = 0
                Else
                    dr_New("雑材消耗基準") = dr_Tmp("雑材消耗基準")
                End If

                If IsDBNull(dr_Tmp("交通運搬費掛率")) Then
                    dr_New("交通運搬費掛率") = 0
                Else
                    dr_New("交通運搬費掛率") = dr_Tmp("交通運搬費掛率")
                End If

                dr_New("諸経費") = dr_Tmp("諸経費")

                If IsDBNull(dr_Tmp("諸経費掛率")) Then
                    dr_New("諸経費掛率") = 0
                Else
                    dr_New("諸経費掛率") = dr_Tmp("諸経費掛率")
                End If

                dr_New("消費税") = dr_Tmp("消費税")


                If IsDBNull(dr_Tmp("消費税掛率")) Then
                    dr_New("消費税掛率") = 0
                Else
                    dr_New("消費税掛率") = dr_Tmp("消費税掛率")
                End If

                dr_New("掛率名1") = dr_Tmp("掛率名1")
                dr_New("掛率名2") = dr_Tmp("掛率名2")
                dr_New("掛率名3") = dr_Tmp("掛率名3")

                dr_New("掛率1Chk") = dr_Tmp("掛率1Chk")
                dr_New("掛率2Chk") = dr_Tmp("掛率2Chk")
                dr_New("掛率3Chk") = dr_Tmp("掛率3Chk")
                ' The single copied row is tied to MitumoriDefCode rather than to an estimate;
                ' TblUpdate2 gives the same value to the rows that existed before its upgrade.
                dr_New("見積コード") = MitumoriDefCode
                dr_New.EndEdit()
                ds.Tables("NewTmp").Rows.Add(dr_New)
                Exit For
            Next dr_Tmp

            'dsの内容を更新する
            cb.DataAdapter = da_new
            da_new.Update(ds, "NewTmp")
            ds.Clear()

            '自社既定値の初期値

            da_old = New OleDb.OleDbDataAdapter("SELECT  自社既定値.* " &
                                                      "FROM 自社既定値 ", cn_old)

            da_new = New OleDb.OleDbDataAdapter("SELECT  自社既定値.* " &
                                               "FROM  " &
                                               "自社既定値", cn_new)

            da_old.Fill(ds, "OldTmp")
            da_new.Fill(ds, "NewTmp")

            dt_old = ds.Tables("OldTmp")
            dt_new = ds.Tables("NewTmp")

            ' Every template row of 自社既定値 is copied without its ID column, so the new file numbers
            ' the rows again through its auto-increment ID; the same holds for 単位 and 備考 below.
            For Each dr_Tmp In dt_old.Rows

                dr_New = ds.Tables("NewTmp").NewRow
                dr_New("会社名") = dr_Tmp("会社名")
                dr_New("住所1") = dr_Tmp("住所1")
                dr_New("住所2") = dr_Tmp("住所2")
                dr_New("住所3") = dr_Tmp("住所3")
                dr_New("TEL") = dr_Tmp("TEL")
                dr_New("FAX") = dr_Tmp("FAX")
                dr_New("URL") = dr_Tmp("URL")
                dr_New("EMail") = dr_Tmp("EMail")
                dr_New("代表者") = dr_Tmp("代表者")
                dr_New("代表者種類") = dr_Tmp("代表者種類")
                dr_New("備考") = dr_Tmp("備考")
                dr_New("印刷用紙") = dr_Tmp("印刷用紙")
                dr_New("区分1") = dr_Tmp("区分1")
                dr_New("区分2") = dr_Tmp("区分2")
                dr_New("Chk") = dr_Tmp("Chk")
                dr_New.EndEdit()
                ds.Tables("NewTmp").Rows.Add(dr_New)
            Next dr_Tmp
            'dsの内容を更新する
            cb.DataAdapter = da_new
            da_new.Update(ds, "NewTmp")
            ds.Clear()

            '単位

            da_old = New OleDb.OleDbDataAdapter("SELECT  単位.* " &
                                                      "FROM 単位 ", cn_old)

            da_new = New OleDb.OleDbDataAdapter("SELECT  単位.* " &
                                               "FROM  " &
                                               "単位", cn_new)

            da_old.Fill(ds, "OldTmp")
            da_new.Fill(ds, "NewTmp")

            dt_old = ds.Tables("OldTmp")
            dt_new = ds.Tables("NewTmp")

            ' Only the 単位 text is copied; the new file assigns the IDs.
            For Each dr_Tmp In dt_old.Rows

                dr_New = ds.Tables("NewTmp").NewRow
                dr_New("単位") = dr_Tmp("単位")
                dr_New.EndEdit()
                ds.Tables("NewTmp").Rows.Add(dr_New)

            Next dr_Tmp

            'dsの内容を更新する
            cb.DataAdapter = da_new
            da_new.Update(ds, "NewTmp")
            ds.Clear()

            '備考　

            da_old = New OleDb.OleDbDataAdapter("SELECT  備考.* " &
                                                      "FROM 備考 ", cn_old)

            da_new = New OleDb.OleDbDataAdapter("SELECT  備考.* " &
                                               "FROM  " &
                                               "備考", cn_new)

            da_old.Fill(ds, "OldTmp")
            da_new.Fill(ds, "NewTmp")

            dt_old = ds.Tables("OldTmp")
            dt_new = ds.Tables("NewTmp")

            ' 工量掛率 and 単価掛率 are copied with any nulls, which the new file accepts because Dbcreate
            ' marks both columns nullable.
            For Each dr_Tmp In dt_old.Rows

                dr_New = ds.Tables("NewTmp").NewRow()
                dr_New("備考") = dr_Tmp("備考")
                dr_New("工量掛率") = dr_Tmp("工量掛率")
                dr_New("単価掛率") = dr_Tmp("単価掛率")
                dr_New.EndEdit()
                ds.Tables("NewTmp").Rows.Add(dr_New)

            Next dr_Tmp

            'dsの内容を更新する
            cb.DataAdapter = da_new
            da_new.Update(ds, "NewTmp")
            ds.Clear()

            '分類マスタ

            da_old = New OleDb.OleDbDataAdapter("SELECT  分類マスタ.* " &
                                                      "FROM 分類マスタ ", cn_old)

            da_new = New OleDb.OleDbDataAdapter("SELECT  分類マスタ.* " &
                                               "FROM  " &
                                               "分類マスタ", cn_new)

            da_old.Fill(ds, "OldTmp")
            da_new.Fill(ds, "NewTmp")

            dt_old = ds.Tables("OldTmp")
            dt_new = ds.Tables("NewTmp")

            ' The template's 分類コード values are copied unchanged and become the key in the new file;
            ' a duplicate would make the Update throw, and FileNew would return False.
            For Each dr_Tmp In dt_old.Rows

                dr_New = ds.Tables("NewTmp").NewRow()

                dr_New("分類コード") = dr_Tmp("分類コード")
                dr_New("分類名") = dr_Tmp("分類名")
                dr_New("AutoCalcChk1") = dr_Tmp("AutoCalcChk1")
                dr_New("AutoCalcSuu1") = dr_Tmp("AutoCalcSuu1")
                dr_New("AutoCalcChk2") = dr_Tmp("AutoCalcChk2")
                dr_New("AutoCalcSuu2") = dr_Tmp("AutoCalcSuu2")
                dr_New("AutoCalcChk3") = dr_Tmp("AutoCalcChk3")
                dr_New("AutoCalcSuu3") = dr_Tmp("AutoCalcSuu3")
                dr_New("区分1") = dr_Tmp("区分1")
                dr_New("区分2") = dr_Tmp("区分2")
                dr_New("数量掛率") = dr_Tmp("数量掛率")
                dr_New("単価掛率") = dr_Tmp("単価掛率")
                dr_New("数量chk") = dr_Tmp("数量chk")
                dr_New("単価chk") = dr_Tmp("単価chk")
                dr_New.EndEdit()
                ds.Tables("NewTmp").Rows.Add(dr_New)

            Next dr_Tmp

            'dsの内容を更新する
            cb.DataAdapter = da_new
            da_new.Update(ds, "NewTmp")
            ds.Clear()
            '=========================================================================================================================================
            'Ver更新
            da_new = New OleDb.OleDbDataAdapter("SELECT  Ver.* " &
                                                  "FROM  " &
                                                  "Ver", cn_new)

            ' Dbcreate leaves Ver empty, so this adds its only row, the one VerChk later reads as
            ' Rows(0).
            da_new.Fill(ds, "NewTmp")

            Dim dt_ver As DataTable = ds.Tables("NewTmp")
            '新しいレコードを作成する
            dr_New = ds.Tables("NewTmp").NewRow()
            dr_New("Ver") = DataVer.ToString
            ' VerChk compares this Name with Dataname as well as the version, so both values must
            ' stay in step with the constants.
            dr_New("Name") = Dataname
            dr_New.EndEdit()
            ds.Tables("NewTmp").Rows.Add(dr_New)
            cb.DataAdapter = da_new
            da_new.Update(ds, "NewTmp")
            ds.Clear()

            '------------------------------------------------------------------------------
            FileNew = True
            '接続を閉じる
            cn_old.Dispose()
            cn_new.Dispose()
            cb.Dispose()
            ds.Dispose()
            da_old.Dispose()
            da_new.Dispose()
            dt_old.Dispose()

            dt_ver.Dispose()
        Catch ex As Exception
            ' Reached for failures after Dbcreate; unlike the Dbcreate failure path, it leaves the
            ' progress bar, the label and NewFilePath as they are.
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            FileNew = False
        End Try
    End Function

    ''' <summary>
    ''' Creates a new database file at sekisan.NewFilePath through an ADOX catalog and defines ten
    ''' tables in it. Each table is built the same way: columns appended to a new Table,
    ''' auto-increment and nullable properties set, the table appended to the catalog, then a
    ''' primary key named PrimaryKey added. Ver is left empty for FileNew to fill. Any failure, even
    ''' midway, is reported through ErrMsg and gives False, after which FileNew stops.
    ''' </summary>
    Public Function Dbcreate() As Boolean

        Try

            ' The same string serves Create, which makes the file, and ActiveConnection, through
            ' which every later table and key append runs.
            Dim conStr As String = "Provider=Microsoft.ACE.OLEDB.12.0;" &
                                   "Data Source=" & sekisan.NewFilePath &
                                   ";Jet OLEDB:Database Password=9999919;"
            Dim cat As New ADOX.Catalog
            Dim tbl As ADOX.Table
            Dim key As ADOX.Key

            cat.Create(conStr) 'データベース作成
            cat.ActiveConnection = conStr

            '-------------経費マスタ---------------------------------------------

            tbl = New ADOX.Table
            '名前を設定
            tbl.Name = "経費マスタ"
            '追加するテーブルの親となるカタログを設定
            tbl.ParentCatalog = cat
            ' ParentCatalog is set before the columns are touched because provider properties such
            ' as Autoincrement and Nullable are reachable only once the table knows its catalog.
            With tbl.Columns
                '主キーとなる列を追加

                .Append("Code", ADOX.DataTypeEnum.adInteger)
                .Append("順番", ADOX.DataTypeEnum.adInteger)
                .Append("分類コード", ADOX.DataTypeEnum.adVarWChar, 20)
                .Append("経費名", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("使用", ADOX.DataTypeEnum.adBoolean)
                .Append("掛率1", ADOX.DataTypeEnum.adSingle)
                .Append("掛率2", ADOX.DataTypeEnum.adSingle)
                .Append("掛率3", ADOX.DataTypeEnum.adSingle)
                .Append("計算基準", ADOX.DataTypeEnum.adVarWChar, 10)
                .Append("原価使用", ADOX.DataTypeEnum.adBoolean)

                .Item("Code").Properties("Autoincrement").Value = True
            End With


            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                .Columns.Append("code", ADOX.DataTypeEnum.adVarWChar)
            End With
            ' Each key is appended only after its table is in the catalog, since the key is added
            ' through cat.Tables(tbl.Name) and refers to the table by name.
            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

            '-------------計算基準---------------------------------------------

            tbl = New ADOX.Table
            '名前を設定
            tbl.Name = "計算基準"
            '追加するテーブルの親となるカタログを設定
            tbl.ParentCatalog = cat
            With tbl.Columns
                '主キーとなる列を追加

                .Append("code", ADOX.DataTypeEnum.adInteger)
                .Append("原価労務単価", ADOX.DataTypeEnum.adSingle)
                .Append("提出労務単価", ADOX.DataTypeEnum.adSingle)
                .Append("数量掛率", ADOX.DataTypeEnum.adSingle)
                .Append("単価掛率", ADOX.DataTypeEnum.adSingle)

                .Append("雑材消耗基準", ADOX.DataTypeEnum.adSingle)
                .Append("交通運搬費掛率", ADOX.DataTypeEnum.adSingle)
                .Append("諸経費", ADOX.DataTypeEnum.adBoolean)
                .Append("諸経費掛率", ADOX.DataTypeEnum.adSingle)
                .Append("消費税", ADOX.DataTypeEnum.adBoolean)
                .Append("消費税掛率", ADOX.DataTypeEnum.adSingle)

                .Append("掛率名1", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("掛率名2", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("掛率名3", ADOX.DataTypeEnum.adVarWChar, 50)

                .Append("掛率1CHK", ADOX.DataTypeEnum.adBoolean)
                .Append("掛率2CHK", ADOX.DataTypeEnum.adBoolean)
                .Append("掛率3CHK", ADOX.DataTypeEnum.adBoolean)

                ' 見積コード has the same width, 15, as the key of 見積マスタ, so a 計算基準 row can carry any
                ' estimate's code, as TblUpdate2 relies on.
                .Append("見積コード", ADOX.DataTypeEnum.adVarWChar, 15)


                .Item("Code").Properties("Autoincrement").Value = True
                .Item("掛率名1").Properties("Nullable").Value = True
                .Item("掛率名2").Properties("Nullable").Value = True
                .Item("掛率名3").Properties("Nullable").Value = True

            End With


            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                .Columns.Append("code", ADOX.DataTypeEnum.adVarWChar)
            End With
            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

            '-------------見積マスタ---------------------------------------------

            tbl = New ADOX.Table
            '名前を設定
            tbl.Name = "見積マスタ"
            '追加するテーブルの親となるカタログを設定
            tbl.ParentCatalog = cat
            With tbl.Columns
                '主キーとなる列を追加

                .Append("見積コード", ADOX.DataTypeEnum.adVarWChar, 15)
                .Append("見積件名", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("提出先", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("担当者", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("月日", ADOX.DataTypeEnum.adDate)
                .Append("完了Chk1", ADOX.DataTypeEnum.adBoolean)

                .Append("備考1", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("備考2", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("備考3", ADOX.DataTypeEnum.adVarWChar, 100)

                '20221104
                .Append("Memo1", ADOX.DataTypeEnum.adVarWChar, 255)
                .Append("印刷月日", ADOX.DataTypeEnum.adDate)

                .Append("ZeiFlg", ADOX.DataTypeEnum.adBoolean)

                .Item("備考1").Properties("Nullable").Value = True
                .Item("備考2").Properties("Nullable").Value = True
                .Item("備考3").Properties("Nullable").Value = True

                '20221104
                .Item("Memo1").Properties("Nullable").Value = True
                .Item("印刷月日").Properties("Nullable").Value = True

            End With


            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                ' 見積コード is this table's key and is also the value other tables use for an
                ' estimate: 計算基準, 工事項目マスタ and 材料集計表 each carry a 見積コード column of the same width.
                .Columns.Append("見積コード", ADOX.DataTypeEnum.adVarWChar)
            End With

            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

            '-------------工事項目マスタ---------------------------------------------

            tbl = New ADOX.Table
            '名前を設定
            tbl.Name = "工事項目マスタ"
            '追加するテーブルの親となるカタログを設定
            tbl.ParentCatalog = cat
            With tbl.Columns
                '主キーとなる列を追加

                .Append("ID", ADOX.DataTypeEnum.adInteger)
                .Append("工事項目コード", ADOX.DataTypeEnum.adInteger)
                .Append("Node", ADOX.DataTypeEnum.adVarWChar, 50)

                .Append("見積コード", ADOX.DataTypeEnum.adVarWChar, 15)
                .Append("工事項目", ADOX.DataTypeEnum.adVarWChar, 100)
                .Append("工事項目順番", ADOX.DataTypeEnum.adInteger)

                .Append("完了Chk", ADOX.DataTypeEnum.adBoolean)

                .Append("数量", ADOX.DataTypeEnum.adInteger)
                .Append("単位", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("備考", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("Adddate", ADOX.DataTypeEnum.adDate)

                .Append("更新原価単価", ADOX.DataTypeEnum.adSingle)
                .Append("更新提出単価", ADOX.DataTypeEnum.adSingle)

                ' TblUpdate1 rebuilds this same table when it upgrades an older file, so a change
                ' to these columns needs the same change there to keep new and upgraded files
                ' alike.
                .Item("ID").Properties("Autoincrement").Value = True

                .Item("備考").Properties("Nullable").Value = True
                .Item("Adddate").Properties("Nullable").Value = True

                .Item("更新原価単価").Properties("Nullable").Value = True
                .Item("更新提出単価").Properties("Nullable").Value = True
            End With

            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

            '-------------材料集計表-------------------------------------------
            tbl = New ADOX.Table
            tbl.Name = "材料集計表"
            tbl.ParentCatalog = cat
            With tbl.Columns
                '主キーとなる列を追加

                .Append("ID", ADOX.DataTypeEnum.adInteger)
                .Append("見積コード", ADOX.DataTypeEnum.adVarWChar, 15)
                .Append("工事項目コード", ADOX.DataTypeEnum.adInteger)

                .Append("材料番号", ADOX.DataTypeEnum.adInteger)

                ' This 分類コード is 5 characters wide, while the key of 分類マスタ allows 4 and the column
                ' in 経費マスタ allows 20.
                .Append("分類コード", ADOX.DataTypeEnum.adVarWChar, 5)

                .Append("材料名", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("規格", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("原価数量", ADOX.DataTypeEnum.adSingle)
                .Append("単位", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("原価単価", ADOX.DataTypeEnum.adSingle)

                .Append("工量", ADOX.DataTypeEnum.adSingle)

                .Append("提出数量", ADOX.DataTypeEnum.adSingle)
                .Append("提出単価", ADOX.DataTypeEnum.adSingle)

                .Append("備考", ADOX.DataTypeEnum.adVarWChar, 255)
                .Append("Chk", ADOX.DataTypeEnum.adBoolean)

                .Item("ID").Properties("Autoincrement").Value = True
                .Item("材料名").Properties("Nullable").Value = True
                .Item("規格").Properties("Nullable").Value = True
                .Item("原価数量").Properties("Nullable").Value = True
                .Item("原価単価").Properties("Nullable").Value = True
                .Item("単位").Properties("Nullable").Value = True


                .Item("提出数量").Properties("Nullable").Value = True
                .Item("提出単価").Properties("Nullable").Value = True

                .Item("工量").Properties("Nullable").Value = True
                .Item("備考").Properties("Nullable").Value = True
            End With

            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

            '-------------自社既定値-------------------------------------------

            tbl = New ADOX.Table
            tbl.Name = "自社既定値"
            tbl.ParentCatalog = cat
            With tbl.Columns
                '主キーとなる列を追加

                .Append("ID", ADOX.DataTypeEnum.adInteger)

                .Append("会社名", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("住所1", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("住所2", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("住所3", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("TEL", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("FAX", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("URL", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("EMail", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("代表者", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("代表者種類", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("備考", ADOX.DataTypeEnum.adVarWChar, 255)

                .Append("印刷用紙", ADOX.DataTypeEnum.adVarWChar, 50)

                .Append("区分1", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("区分2", ADOX.DataTypeEnum.adVarWChar, 50)
                .Append("Chk", ADOX.DataTypeEnum.adBoolean)

                .Item("ID").Properties("Autoincrement").Value = True

                .Item("会社名").Properties("Nullable").Value = True
                .Item("住所1").Properties("Nullable").Value = True
                .Item("住所2").Properties("Nullable").Value = True
                .Item("住所3").Properties("Nullable").Value = True
                .Item("TEL").Properties("Nullable").Value = True
                .Item("FAX").Properties("Nullable").Value = True
                .Item("EMail").Properties("Nullable").Value = True
                .Item("URL").Properties("Nullable").Value = True

                .Item("代表者").Properties("Nullable").Value = True
                .Item("代表者種類").Properties("Nullable").Value = True
                .Item("備考").Properties("Nullable").Value = True
                .Item("印刷用紙").Properties("Nullable").Value = True

                .Item("区分1").Properties("Nullable").Value = True
                .Item("区分2").Properties("Nullable").Value = True

            End With

            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)
            '-------------単位-------------------------------------------

            tbl = New ADOX.Table
            tbl.Name = "単位"
            tbl.ParentCatalog = cat
            With tbl.Columns
                '主キーとなる列を追加

                .Append("ID", ADOX.DataTypeEnum.adInteger)
                .Append("単位", ADOX.DataTypeEnum.adVarWChar, 60)

                .Item("ID").Properties("Autoincrement").Value = True

            End With


            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)



            '-------------備考-------------------------------------------

            tbl = New ADOX.Table
            tbl.Name = "備考"
            tbl.ParentCatalog = cat
            With tbl.Columns
                '主キーとなる列を追加

                .Append("ID", ADOX.DataTypeEnum.adInteger)
                .Append("備考", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("工量掛率", ADOX.DataTypeEnum.adSingle)
                .Append("単価掛率", ADOX.DataTypeEnum.adSingle)
                .Item("ID").Properties("Autoincrement").Value = True

                .Item("工量掛率").Properties("Nullable").Value = True
                .Item("単価掛率").Properties("Nullable").Value = True

            End With
            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)


            '-------------分類マスタ-------------------------------------------

            tbl = New ADOX.Table
            tbl.Name = "分類マスタ"
            tbl.ParentCatalog = cat
            With tbl.Columns
                '主キーとなる列を追加

                .Append("分類コード", ADOX.DataTypeEnum.adVarWChar, 4)
                .Append("分類名", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("AutoCalcChk1", ADOX.DataTypeEnum.adBoolean)
                .Append("AutoCalcSuu1", ADOX.DataTypeEnum.adSingle)
                .Append("AutoCalcChk2", ADOX.DataTypeEnum.adBoolean)
                .Append("AutoCalcSuu2", ADOX.DataTypeEnum.adSingle)
                .Append("AutoCalcChk3", ADOX.DataTypeEnum.adBoolean)
                .Append("AutoCalcSuu3", ADOX.DataTypeEnum.adSingle)

                .Append("区分1", ADOX.DataTypeEnum.adBoolean)
                .Append("区分2", ADOX.DataTypeEnum.adBoolean)

                .Append("数量掛率", ADOX.DataTypeEnum.adSingle)
                .Append("単価掛率", ADOX.DataTypeEnum.adSingle)

                '20221229
                .Append("数量Chk", ADOX.DataTypeEnum.adBoolean)
                .Append("単価Chk", ADOX.DataTypeEnum.adBoolean)

                .Item("数量掛率").Properties("Nullable").Value = True
                .Item("単価掛率").Properties("Nullable").Value = True

                .Item("AutoCalcSuu1").Properties("Nullable").Value = True
                .Item("AutoCalcSuu2").Properties("Nullable").Value = True
                .Item("AutoCalcSuu3").Properties("Nullable").Value = True
            End With

            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                ' The key of 分類マスタ is its text code rather than an auto-increment ID, so two rows
                ' with the same code are refused on insert.
                .Columns.Append("分類コード", ADOX.DataTypeEnum.adVarWChar)
            End With
            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

            '-------------Ver-------------------------------------------

            tbl = New ADOX.Table
            tbl.Name = "Ver"
            tbl.ParentCatalog = cat
            With tbl.Columns
                '主キーとなる列を追加

                .Append("ID", ADOX.DataTypeEnum.adInteger)
                ' Width 10 holds the text written from DataVer. VerChk compares versions as text,
                ' so 2.2 and 2.20 count as different versions.
                .Append("Ver", ADOX.DataTypeEnum.adVarWChar, 10)
                .Append("Name", ADOX.DataTypeEnum.adVarWChar, 60)
                .Append("備考", ADOX.DataTypeEnum.adVarWChar, 60)
                .Item("ID").Properties("Autoincrement").Value = True
                .Item("備考").Properties("Nullable").Value = True

            End With
            'テーブルを追加
            cat.Tables.Append(tbl)
            'テーブルに主キーを設定

            key = New ADOX.Key
            key.Name = "PrimaryKey"
            key.Type = ADOX.KeyTypeEnum.adKeyPrimary
            key.RelatedTable = tbl.Name
            With key
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)


            ' The ADOX references are dropped before FileNew opens the same file through its own
            ' OLE DB connections.
            cat = Nothing
            tbl = Nothing
            key = Nothing
            tbl = Nothing
            Dbcreate = True
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            Dbcreate = False
        End Try
    End Function

    ''' <summary>
    ''' Tries to read the Ver table of 123.sdfc in VerLocalPath. The result is True when the read
    ''' works, and also when it fails with any exception other than InvalidOperationException; only
    ''' that exception leaves it False. No message is shown in any case.
    ''' </summary>
    Public Function DbinstChk() As Boolean
        '存在チェック
        Dim da As New OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim cn As New OleDb.OleDbConnection

        DbinstChk = False

        'OleDbConnection ｵﾌﾞｼﾞｪｸﾄの初期化

        Try
            cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                                                       "Data Source=" & VerLocalPath & "123.sdfc" &
                                                       ";Jet OLEDB:Database Password=9999919;")

            'OleDbDataAdapter ｵﾌﾞｼﾞｪｸﾄの初期化
            da = New OleDb.OleDbDataAdapter("SELECT Ver.* " &
                                                "FROM  " &
                                                "Ver ", cn)

            da.Fill(ds, "Ver")
            DbinstChk = True
            '接続を閉じる
            cn.Dispose()
            da.Dispose()
        Catch ex As InvalidOperationException

            ds.Dispose()
            cn.Dispose()
            da.Dispose()
        Catch ex As Exception '存在する
            DbinstChk = True
            ds.Dispose()
            cn.Dispose()
            da.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Opens FILEPATH, reads Ver and Name from the first Ver row, and accepts the file only when,
    ''' after any upgrades, they equal DataVer and Dataname; on acceptance Main_F.Label2 shows the
    ''' version. Example: a 1.9 file gets two prompts, runs TblUpdate1 to 2.1 and TblUpdate2 to 2.2,
    ''' and is accepted. A file at a version no step handles, such as 1.5, returns False with no
    ''' message.
    ''' </summary>
    Public Function VerChk(FILEPATH As String) As Boolean
        'Ver.dataベース決められたフィールドが存在するか？
        Dim da As New OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim cn As New OleDb.OleDbConnection

        Try
            VerChk = False
            cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                                                       "Data Source=" & FILEPATH &
                                                       ";Jet OLEDB:Database Password=9999919;")
            'OleDbDataAdapter ｵﾌﾞｼﾞｪｸﾄの初期化
            da = New OleDb.OleDbDataAdapter("SELECT Ver.* " &
                                                "FROM  " &
                                                "Ver ", cn)

            da.Fill(ds, "Ver")

            Dim dt_ver As DataTable = ds.Tables("Ver")
            ' An empty Ver table makes Rows(0) throw, and a null Ver or Name fails the conversion
            ' to String; both end in the catch, which reports through ErrMsg and returns False.
            Dim datver As String = dt_ver.Rows(0)("Ver")
            Dim datname As String = dt_ver.Rows(0)("name")
            ' The connection and adapters are released before any upgrade, so this read no longer
            ' uses the file while TblUpdate1 or TblUpdate2 change it.
            da.Dispose()
            ds.Dispose()
            dt_ver.Dispose()
            cn.Dispose()


            Select Case datver
                Case Is = "1.8", "1.9", "2.0"

                    ' The message has only an OK button, so it informs the user without offering a
                    ' way to decline the upgrade.
                    MsgBox("既存データーバージョンを2.1にバージョンアップします" & vbCrLf & FILEPATH, MsgBoxStyle.OkOnly)

                    If TblUpdate1(FILEPATH, datver) = False Then
                        VerChk = False
                        Exit Function
                    Else
                        ' Setting datver to 2.1 after a successful step lets the second Select
                        ' carry the file straight on to the next upgrade in the same call.
                        datver = "2.1"

                    End If
            End Select
            Select Case datver
                Case Is = "2.1"
                    MsgBox("既存データーバージョンを2.2にバージョンアップします" & vbCrLf & FILEPATH, MsgBoxStyle.OkOnly)

                    If TblUpdate2(FILEPATH, datver) = False Then
                        VerChk = False
                        Exit Function
                    Else
                        ' DataVer is taken here without reading Ver again; TblUpdate2 has just
                        ' written that same value into every Ver row.
                        datver = DataVer

                    End If

            End Select

            ' A file at DataVer but with a different Name, or at a version no step handles,
            ' reaches the end with VerChk still False and no message.
            If datver = DataVer AndAlso datname = Dataname Then
                Main_F.Label2.Text = "DataVer:" & datver
                VerChk = True
                Exit Function
            End If

        Catch ex As InvalidOperationException
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            VerChk = False
            Exit Function
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            VerChk = False
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' Upgrades a 1.8, 1.9 or 2.0 file to 2.1 in two phases: schema changes through ADOX first,
    ''' then data changes through OLE DB adapters sharing one DataSet and one connection. A 1.8 file
    ''' gets every change. A 1.9 file skips the Ver key and the 備考 columns. A 2.0 file gets only the
    ''' 原価使用 column and the version stamp.
    ''' </summary>
    Public Function TblUpdate1(FILEPATH As String, ver As String) As Boolean
        'データベース構造の更新1.8ver----->2.0ver
        '経費マスタ             に　原価使用tinyintを追加　　　　　　　　　　　　　一般              0
        '工事項目マスタに　変更原価単価Single　　変更提出単価Single　　の追加　　　　　　　　　　　　0.00　　 　　                0.00
        Dim da_ver As New OleDb.OleDbDataAdapter
        Dim da_bikou As New OleDb.OleDbDataAdapter
        Dim da_Keihi As New OleDb.OleDbDataAdapter
        Dim da_Koumoku As New OleDb.OleDbDataAdapter
        Dim da_Tmp As New OleDb.OleDbDataAdapter
        Dim ds As New DataSet

        Try
            TblUpdate1 = False

            Dim conStr As String = "Provider=Microsoft.ACE.OLEDB.12.0;" &
                                   "Data Source=" & FILEPATH &
                               ";Jet OLEDB:Database Password=9999919;"


            Dim cat As New ADOX.Catalog
            Dim tbl As ADOX.Table

            Dim key As ADOX.Key

            ' The catalog's connection is used only for schema changes; the row changes below go
            ' through cn_Tmp to the same file.
            cat.ActiveConnection = conStr
            If ver = "1.8" Then
                ' For 1.8 the Ver table gets a primary key on ID, and 備考 gets the two rate columns
                ' that the data phase later fills with 1.0.
                tbl = cat.Tables("VER")
                key = New ADOX.Key
                key.Name = "PrimaryKey"
                key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                key.RelatedTable = tbl.Name
                With key
                    .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
                End With
                cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

                '-------------備考-------------------------------------------

                tbl = cat.Tables("備考")

                With tbl.Columns
                    .Append("工量掛率", ADOX.DataTypeEnum.adSingle)
                    .Append("単価掛率", ADOX.DataTypeEnum.adSingle)

                End With
            End If

            If ver = "1.8" Or ver = "1.9" Then

                ' The old work-item table is renamed so a new 工事項目マスタ with the two unit-price
                ' columns can be created under the original name; the data phase copies the old
                ' rows across.
                cat.Tables("工事項目マスタ").Name = "Tmp"


                tbl = New ADOX.Table
                '名前を設定
                tbl.Name = "工事項目マスタ"
                '追加するテーブルの親となるカタログを設定
                tbl.ParentCatalog = cat
                With tbl.Columns
                    '主キーとなる列を追加

                    .Append("ID", ADOX.DataTypeEnum.adInteger)
                    .Append("工事項目コード", ADOX.DataTypeEnum.adInteger)
                    .Append("Node", ADOX.DataTypeEnum.adVarWChar, 50)

                    .Append("見積コード", ADOX.DataTypeEnum.adVarWChar, 15)
                    .Append("工事項目", ADOX.DataTypeEnum.adVarWChar, 100)
                    .Append("工事項目順番", ADOX.DataTypeEnum.adInteger)

                    .Append("完了Chk", ADOX.DataTypeEnum.adBoolean)

                    .Append("数量", ADOX.DataTypeEnum.adInteger)
                    .Append("単位", ADOX.DataTypeEnum.adVarWChar, 50)
                    .Append("備考", ADOX.DataTypeEnum.adVarWChar, 50)
                    .Append("Adddate", ADOX.DataTypeEnum.adDate)


                    .Append("更新原価単価", ADOX.DataTypeEnum.adSingle)
                    .Append("更新提出単価", ADOX.DataTypeEnum.adSingle)


                    ' Mirrors Dbcreate's definition of 工事項目マスタ column for column, including which
                    ' columns are nullable, so new and upgraded files end with the same layout.
                    .Item("ID").Properties("Autoincrement").Value = True

                    .Item("備考").Properties("Nullable").Value = True
                    .Item("Adddate").Properties("Nullable").Value = True

                    .Item("更新原価単価").Properties("Nullable").Value = True
                    .Item("更新提出単価").Properties("Nullable").Value = True
                End With

                'テーブルを追加
                cat.Tables.Append(tbl)
                'テーブルに主キーを設定

                key = New ADOX.Key
                key.Name = "PrimaryKey"
                key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                key.RelatedTable = tbl.Name
                With key
                    .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
                End With
                cat.Tables(tbl.Name).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

            End If

            tbl = cat.Tables("経費マスタ")
            ' Runs for every version this function handles. 経費マスタ must not yet have 原価使用, because
            ' appending an existing column name throws and ends the upgrade with False.
            tbl.Columns.Append("原価使用", ADOX.DataTypeEnum.adBoolean)

            'テーブル読込
            Dim BikoKum_tmpKoumokuTmp As New DataTable
            Dim BikoKum_Tmp As New DataTable
            Dim ExpenseTbl_Tmp As New DataTable
            Dim RowFirst_Tmp As DataRow

            Dim cn_Tmp As New OleDb.OleDbConnection
            Dim Cb As New OleDb.OleDbCommandBuilder
            Dim dr As DataRow
            ' cn_Tmp is shared by all five adapters; each Fill and Update opens and closes it in
            ' turn.
            cn_Tmp = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                                                                   "Data Source=" & FILEPATH &
                                                                   ";Jet OLEDB:Database Password=9999919;")
            '
            da_ver = New OleDb.OleDbDataAdapter("SELECT  Ver.* " &
                                                  "FROM  " &
                                                  "Ver ", cn_Tmp)

            da_bikou = New OleDb.OleDbDataAdapter("SELECT  備考.* " &
                                               "FROM  " &
                                               "備考 ", cn_Tmp)
            da_Keihi = New OleDb.OleDbDataAdapter("SELECT  経費マスタ.* " &
                                                       "FROM  " &
                                                       "経費マスタ ", cn_Tmp)
            ' The Tmp adapter is created for every version but filled only for 1.8 and 1.9, the
            ' only cases where the rename above has produced a Tmp table.
            da_Tmp = New OleDb.OleDbDataAdapter("SELECT  Tmp.* " &
                                               "FROM  " &
                                               "Tmp ", cn_Tmp)

            da_Koumoku = New OleDb.OleDbDataAdapter("SELECT  工事項目マスタ.* " &
                                                   "FROM  " &
                                                   "工事項目マスタ ", cn_Tmp)
            '各種初期値
            ' 備考の初期の掛率等
            If ver = "1.8" Then

                ' Every existing 備考 row gets 1.0 for both new rates in place of the nulls the new
                ' columns start with.
                da_bikou.Fill(ds, "Bikoutbl")
                BikoKum_Tmp = ds.Tables("Bikoutbl")
                For Each dr In BikoKum_Tmp.Rows
                    dr("工量掛率") = 1.0
                    dr("単価掛率") = 1.0
                    dr.EndEdit()

                Next

            End If
            If ver = "1.8" Or ver = "1.9" Then
                da_Tmp.Fill(ds, "Tmptbl")
                ExpenseTbl_Tmp = ds.Tables("Tmptbl")


                da_Koumoku.Fill(ds, "Koumokutbl")
                BikoKum_tmpKoumokuTmp = ds.Tables("Koumokutbl")

                ' ExpenseTbl_Tmp holds the Tmp rows here and is reused for 経費マスタ below. ID,
                ' Adddate and the two new unit prices are not copied, so ID is numbered again
                ' while Adddate and the unit prices stay null.
                For Each dr In ExpenseTbl_Tmp.Rows
                    RowFirst_Tmp = BikoKum_tmpKoumokuTmp.NewRow()

                    RowFirst_Tmp("工事項目コード") = dr("工事項目コード")
                    RowFirst_Tmp("Node") = dr("Node")
                    RowFirst_Tmp("見積コード") = dr("見積コード")
                    RowFirst_Tmp("工事項目") = dr("工事項目")
                    RowFirst_Tmp("工事項目順番") = dr("工事項目順番")
                    RowFirst_Tmp("完了Chk") = dr("完了Chk")
                    RowFirst_Tmp("数量") = dr("数量")
                    RowFirst_Tmp("単位") = dr("単位")
                    RowFirst_Tmp("備考") = dr("備考")
                    BikoKum_tmpKoumokuTmp.Rows.Add(RowFirst_Tmp)
                Next
            End If

            ' 原価の使用を初期値をTrue
            da_Keihi.Fill(ds, "keihitbl")
            ExpenseTbl_Tmp = ds.Tables("keihitbl")

            ' Every existing expense row gets True in 原価使用, the column appended above; rows are
            ' only changed in memory until the Update further down.
            For Each dr In ExpenseTbl_Tmp.Rows
                dr("原価使用") = True
                dr.EndEdit()
            Next
            '===========================================================================================================================================
            da_ver.Fill(ds, "NewTmp")
            Dim dt_ver As DataTable = ds.Tables("NewTmp")
            ' Every Ver row is rewritten, not only the first one. This step ends at 2.1; TblUpdate2
            ' writes DataVer only when its own step succeeds.
            For Each dr In dt_ver.Rows
                dr("Ver") = "2.1"

                dr.EndEdit()
            Next
            '
            If ver = "1.8" Then
                ' The tables are written in the order 備考, 工事項目マスタ, 経費マスタ, Ver, with the builder
                ' pointed each time at the adapter being updated, so Ver is stamped 2.1 only after
                ' the other tables are saved.
                Cb.DataAdapter = da_bikou
                da_bikou.Update(ds, "Bikoutbl")

            End If
            If ver = "1.8" Or ver = "1.9" Then
                Cb.DataAdapter = da_Koumoku
                da_Koumoku.Update(ds, "Koumokutbl")
                ' The old work items are copied into the rebuilt table above, so Tmp goes only now.
                cat.Tables.Delete("Tmp")
            End If
            Cb.DataAdapter = da_Keihi
            da_Keihi.Update(ds, "keihitbl")

            Cb.DataAdapter = da_ver
            da_ver.Update(ds, "NewTmp")


            key = Nothing
            cat = Nothing
            tbl = Nothing
            TblUpdate1 = True
            Exit Function
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            TblUpdate1 = False
            Exit Function
        Finally
            ' Finally runs on success and on failure alike, including after the Exit Function in
            ' Try or Catch, so the DataSet and these adapters are always disposed.
            ds.Dispose()

            da_ver.Dispose()
            da_bikou.Dispose()
            da_Keihi.Dispose()
            da_Koumoku.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Upgrades a 2.1 file to DataVer by giving 計算基準 a 見積コード column and one row per estimate.
    ''' Existing rows are tagged with MitumoriDefCode, and their values, taken from the last row
    ''' read, are copied into a new row for each 見積マスタ row. Example: one 計算基準 row and three
    ''' estimates leave four rows, one for MitumoriDefCode and one per estimate code.
    ''' </summary>
    Public Function TblUpdate2(FILEPATH As String, ver As String) As Boolean
        Dim da_ver As New OleDb.OleDbDataAdapter
        Dim da_Kijun As New OleDb.OleDbDataAdapter
        Dim da_Master As New OleDb.OleDbDataAdapter
        Dim da_doc As New OleDb.OleDbDataAdapter
        Dim da_tmp As New OleDb.OleDbDataAdapter
        Dim ds As New DataSet

        ' These carry the values of the last 計算基準 row read; with an empty 計算基準 they stay 0, False
        ' or Nothing, and every estimate's new row gets those.
        Dim _LaborCost As Single
        Dim _SubmitCost As Single
        Dim _SuryoKakeritsu As Single
        Dim _TankaKakeritsu As Single
        Dim _ZagoshoKijun As Single
        Dim _KoutsuKakeritsu As Single
        Dim _SyokeihiFlg As Single
        Dim _SyokeihiKakeritsu As Single
        Dim _ShouhizeiFlg As Boolean
        Dim _ShouhizeiKakeritsu As Single

        Dim _Kakeritsu1Chk As Boolean
        Dim _Kakeritsu2Chk As Boolean
        Dim _Kakeritsu3Chk As Boolean

        Try
            TblUpdate2 = False

            Dim conStr As String = "Provider=Microsoft.ACE.OLEDB.12.0;" &
                                   "Data Source=" & FILEPATH &
                               ";Jet OLEDB:Database Password=9999919;"

            Dim cat As New ADOX.Catalog

            cat.ActiveConnection = conStr

            ' The column is added through ADOX before the adapters are built, so the Fill below
            ' already sees 見積コード in the table's schema and the loop can write it.
            cat.Tables("計算基準").Columns.Append("見積コード", ADOX.DataTypeEnum.adVarWChar, 15)

            Dim Dr_New As DataRow

            'テーブル読込
            Dim ExpenseTbl_Tmp As New DataTable
            Dim Kumoku_Tmp As New DataTable
            Dim NewTmp As New DataTable
            Dim Dr_Tmp As DataRow
            Dim cn_Tmp As New OleDb.OleDbConnection
            Dim Cb As New OleDb.OleDbCommandBuilder
            cn_Tmp = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                                                                   "Data Source=" & FILEPATH &
                                                                   ";Jet OLEDB:Database Password=9999919;")
            da_ver = New OleDb.OleDbDataAdapter("SELECT  Ver.* " &
                                                  "FROM  " &
                                                  "Ver ", cn_Tmp)
            da_Kijun = New OleDb.OleDbDataAdapter("SELECT  計算基準.* " &
                                                       "FROM  " &
                                                       "計算基準 ", cn_Tmp)
            da_Master = New OleDb.OleDbDataAdapter("SELECT  見積マスタ.* " &
                                                       "FROM  " &
                                                       "見積マスタ ", cn_Tmp)

            da_Kijun.Fill(ds, "KeisanKijyunTbl")
            ExpenseTbl_Tmp = ds.Tables("KeisanKijyunTbl")

            ' 見積マスタ supplies one code per estimate; its rows are only read, since no Update is run
            ' on da_Master.
            da_Master.Fill(ds, "MasterTbl")
            Kumoku_Tmp = ds.Tables("MasterTbl")
            'WorkingTblの「見積コード」欄手当て
            Dim _Kakeritsu1Nm_def As String = Nothing
            Dim _Kakeritsu2Nm_def As String = Nothing
            Dim _Kakeritsu3Nm_def As String = Nothing

            For Each Dr_Tmp In ExpenseTbl_Tmp.Rows
                Dr_Tmp("見積コード") = MitumoriDefCode
                ' Each value is converted straight from its column, so a null in any of these
                ' numeric or flag columns throws, and the upgrade ends through the catch with
                ' False.
                _LaborCost = Dr_Tmp("原価労務単価") '原価労務単価
                _SubmitCost = Dr_Tmp("提出労務単価") '提出労務単価

                _SuryoKakeritsu = Dr_Tmp("数量掛率")
                _TankaKakeritsu = Dr_Tmp("単価掛率")

                _ZagoshoKijun = Dr_Tmp("雑材消耗基準")
                _KoutsuKakeritsu = Dr_Tmp("交通運搬費掛率")
                _SyokeihiFlg = Dr_Tmp("諸経費")
                _SyokeihiKakeritsu = Dr_Tmp("諸経費掛率")

                _ShouhizeiFlg = Dr_Tmp("消費税")
                _ShouhizeiKakeritsu = Dr_Tmp("消費税掛率")

                ' A null name keeps the name from an earlier row, so each saved name comes from
                ' the last row that had one rather than strictly from the last row.
                If IsDBNull(Dr_Tmp("掛率名1")) = False Then _Kakeritsu1Nm_def = Dr_Tmp("掛率名1")
                If IsDBNull(Dr_Tmp("掛率名2")) = False Then _Kakeritsu2Nm_def = Dr_Tmp("掛率名2")
                If IsDBNull(Dr_Tmp("掛率名3")) = False Then _Kakeritsu3Nm_def = Dr_Tmp("掛率名3")

                _Kakeritsu1Chk = Dr_Tmp("掛率1CHK")
                _Kakeritsu2Chk = Dr_Tmp("掛率2CHK")
                _Kakeritsu3Chk = Dr_Tmp("掛率3CHK")
                Dr_Tmp.EndEdit()
            Next

            ' Each estimate gets a 計算基準 row keyed by its own 見積コード and filled from the saved
            ' values, whatever 計算基準 already contains.
            For Each Dr_Tmp In Kumoku_Tmp.Rows
                Console.WriteLine(Dr_Tmp("見積コード").ToString.Length)
                Dr_New = ExpenseTbl_Tmp.NewRow()
                Dr_New("見積コード") = Dr_Tmp("見積コード")
                Dr_New("原価労務単価") = _LaborCost
                Dr_New("提出労務単価") = _SubmitCost
                Dr_New("数量掛率") = _SuryoKakeritsu
                Dr_New("単価掛率") = _TankaKakeritsu

                Dr_New("雑材消耗基準") = _ZagoshoKijun
                Dr_New("交通運搬費掛率") = _KoutsuKakeritsu
                Dr_New("諸経費") = _SyokeihiFlg
                Dr_New("諸経費掛率") = _SyokeihiKakeritsu
                Dr_New("消費税") = _ShouhizeiFlg

                Dr_New("消費税掛率") = _ShouhizeiKakeritsu
                Dr_New("掛率名1") = _Kakeritsu1Nm_def
                Dr_New("掛率名2") = _Kakeritsu2Nm_def
                Dr_New("掛率名3") = _Kakeritsu3Nm_def

                Dr_New("掛率1CHK") = _Kakeritsu1Chk
                Dr_New("掛率2CHK") = _Kakeritsu2Chk
                Dr_New("掛率3CHK") = _Kakeritsu3Chk
                Console.WriteLine("NewDr(見積コード)は　" & Dr_New("見積コード").ToString.Length)

                ExpenseTbl_Tmp.Rows.Add(Dr_New)

            Next Dr_Tmp


            da_ver.Fill(ds, "NewTmp")
            Dim dt_ver As DataTable = ds.Tables("NewTmp")
            ' Every Ver row is stamped with DataVer, the value VerChk then assumes without reading
            ' it back.
            For Each Dr_Tmp In dt_ver.Rows
                Dr_Tmp("Ver") = DataVer
                Dr_Tmp.EndEdit()
            Next

            ' 計算基準 is saved before Ver, so the file reaches DataVer only after the new rows and
            ' the 見積コード values have been written.
            Cb.DataAdapter = da_Kijun
            da_Kijun.Update(ds, "KeisanKijyunTbl")


            Cb.DataAdapter = da_ver
            da_ver.Update(ds, "NewTmp")

            TblUpdate2 = True
            Exit Function
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            TblUpdate2 = False
            Exit Function
        Finally
            ds.Dispose()
            da_ver.Dispose()
            da_Kijun.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Checks that the Excel master file named by MasterFileName agrees with the template on the
    ''' 分類マスタ categories whose codes start with A. For each such template row, in code order, the
    ''' sheet is searched for a row whose first column equals the code. That row's second column
    ''' must then equal the template name once both are converted to narrow characters. Any error is
    ''' reported through ErrMsg and gives False.
    ''' </summary>
    Public Function BunChk() As Boolean
        Try
            Dim TmpTbl As New DataTable

            ' An unset MasterFileName returns False without a message and leaves MasterFileChkFlg
            ' alone; a missing file shows a message and clears the flag.
            If MasterFileName = Nothing Then Return False
            If FileExist(MasterFileName) = False Then
                MsgBox("指定されたマスタファイルがありません" & vbCrLf &
                       "ファイル名： " & MasterFileName & vbCrLf &
                       "材料マスタで再度設定してください")
                MasterFileChkFlg = False
                Return False

            End If

            Dim ExlCon As New OleDb.OleDbConnection
            Dim CsvCon As New OleDb.OleDbConnection

            ' HDR=YES makes the provider read the sheet's first row as column names, so data
            ' starts on the second row, and Dr_Tmp(0) and Dr_Tmp(1) are the first two columns by
            ' position.
            ExlCon = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                        "Data Source=" & MasterFileName &
                        ";Extended Properties=""Excel 12.0;HDR=YES;""")
            CsvCon = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                        "Data Source=" & DefFilePath &
                        ";Jet OLEDB:Database Password=9999919;")
            ' The $ suffix addresses the worksheet named 分類マスタ rather than a named range in the
            ' workbook.
            Dim MyTmp As String = "分類マスタ$"          'テーブル名


            ' ExlCon is opened explicitly, so its Fill leaves it open; CsvCon is opened and closed
            ' by its own Fill.
            ExlCon.Open()
            Dim SameFlg As Boolean = False
            Dim MasDataTbl_Tmp As New DataTable
            Dim DefTmpTbl As New DataTable
            Dim Dr_Tmp As Object
            Dim Dr_Def As Object

            Dim ds As New DataSet
            Dim da_Tmp As New OleDb.OleDbDataAdapter
            Dim da_Def As New OleDb.OleDbDataAdapter
            Dim CmndTmp As String = "SELECT * FROM [" & MyTmp & "]  "
            ' LIKE 'A%' keeps only template categories whose code begins with A; no other category
            ' is compared.
            Dim CmndTmp2 As String = "SELECT 分類コード, 分類名  FROM(分類マスタ)  WHERE (分類コード LIKE 'A%') ORDER BY 分類コード"

            da_Tmp = New OleDb.OleDbDataAdapter(CmndTmp, ExlCon)
            da_Def = New OleDb.OleDbDataAdapter(CmndTmp2, CsvCon)
            ds.Clear()
            da_Tmp.Fill(ds, "MasBunTbl")
            da_Def.Fill(ds, "DefMasTbl")
            MasDataTbl_Tmp = ds.Tables("MasBunTbl")
            DefTmpTbl = ds.Tables("DefMasTbl")
            Dim result As Boolean = False
            Dim BunruiName As String = Nothing
            For Each Dr_Def In DefTmpTbl.Rows
                Dim DefStr As String = Dr_Def(0).ToString

                For Each Dr_Tmp In MasDataTbl_Tmp.Rows
                    ' The codes are compared as exact text, so A01 in the template does not match
                    ' a01, or A01 with a trailing space, in the sheet.
                    If DefStr = Dr_Tmp(0).ToString Then
                        BunruiName = Dr_Tmp(1).ToString
                        result = True
                        Exit For
                    End If
                Next
                ' result is set once a match is found; it is still False here only while no
                ' template code so far has been found in the sheet.
                If result = False Then
                    Return False
                End If
                If result = True Then
                    ' Narrow conversion maps full-width letters, digits and katakana to
                    ' half-width, so ＡＢ and AB count as the same name; any other difference ends
                    ' the check with False.
                    If StrConv(Dr_Def(1).ToString, VbStrConv.Narrow) <> StrConv(BunruiName, VbStrConv.Narrow) Then
                        BunChk = False
                        Exit Function
                    End If
                End If
            Next
            ' Reached only when the loop finishes, which includes a template with no category code
            ' starting with A.
            Return True
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString) 'エラー報告処理
            BunChk = False
            Exit Function
        End Try

    End Function
    'ファイルがロックされているかチェックする
    Public Function CheckFileUsing(ByVal vstrFilePath As String) As Boolean
        ' Detects a file held by another process by renaming it to its own name plus .BK and then
        ' back; if either move throws, the file counts as in use and True is returned. A path that
        ' does not exist gives False.
        Dim blnRet As Boolean
        Dim objFileInfo As New System.IO.FileInfo(vstrFilePath)
        ' The original name is saved first because MoveTo repoints objFileInfo to the new
        ' location, after which Name already ends in .BK. Example: a.sdfc moves to a.sdfc.BK in
        ' the same folder, and the second move restores a.sdfc.
        Dim strOriginalName As String = objFileInfo.Name
        If objFileInfo.Exists Then
            Try
                objFileInfo.MoveTo(IO.Path.Combine(objFileInfo.DirectoryName, objFileInfo.Name & ".BK"))
                objFileInfo.MoveTo(IO.Path.Combine(objFileInfo.DirectoryName, strOriginalName))
                blnRet = False
            Catch ex As Exception
                blnRet = True
            End Try
        Else
            blnRet = False
        End If
        Return blnRet
    End Function

End Module
