''' <summary>
''' Validates the Excel master workbook named in sekisan.MasterFileName before it is used, and shows
''' its progress on this form. Load starts Timer1, and the first tick runs MasfileChk once on the UI
''' thread. MasfileChk checks, in order: the file, the two required sheets, the 材料マスタ columns and
''' cell values, the 分類マスタ codes, the links between the two sheets, and agreement with the 分類マスタ
''' table in the database at sekisan.DefFilePath. The result is left in the shared
''' sekisan.MasterFileChkFlg and sekisan.MasfileErrStr, and every stop goes through Endsyori.
''' </summary>
Public Class masload_f
    Dim Flg As Boolean

    ''' <summary>
    ''' The check is not run here. It is started from the timer so the form can appear and paint
    ''' before the blocking work begins.
    ''' </summary>
    Private Sub Masload_f_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Flg = False
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Runs each validation stage in turn. The first failure sets MasterFileChkFlg to False, puts a
    ''' message in MasfileErrStr, calls Endsyori and exits, so later stages run only after earlier
    ''' ones pass. Each stage pauses for Waittime milliseconds so the label text stays readable, and
    ''' any exception falls to the Catch block.
    ''' </summary>
    Private Sub MasfileChk()

        Try
            Dim Waittime As Integer = 200
            Dim str As String
            Dim i As Integer
            Dim j As Integer
            Dim tstr As String
            Dim kana As String
            Dim PdbConnection As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
            Dim ZdbConnection As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
            Dim ProSQL As String
            Dim ZaiSQL As String
            Dim BunSQL As String
            Dim ZaiBunSQL As String
            Dim MoveFlg As Boolean
            Dim DefMasBunTbl As DataTable
            Dim GroupZaiTbl As DataTable
            Dim MExecl As DataSet
            Dim myProAdapter As System.Data.OleDb.OleDbDataAdapter
            Dim myZaiAdapter As System.Data.OleDb.OleDbDataAdapter  '材料
            Dim myDefMasAdapter As System.Data.OleDb.OleDbDataAdapter  '準備マスタ
            Dim myGroupZaiAdapter As System.Data.OleDb.OleDbDataAdapter
            Dim str1 As String
            Dim str2 As String
            With ProgressBar1
                .Value = 0
            End With
            With Label2
                .Text = "マスタファイルをチェック"
                .Update()
            End With

            ' An empty file name fails at once, before any file access.
            If sekisan.MasterFileName = "" Then
                sekisan.MasterFileChkFlg = False
                sekisan.MasfileErrStr = "マスタファイルが指定されていません"
                Endsyori()
                Exit Sub
            Else
                Label3.Text = sekisan.MasterFileName
                Label3.Update()
            End If

            If File.FileExist(sekisan.MasterFileName) = False Then
                sekisan.MasterFileChkFlg = False
                sekisan.MasfileErrStr = "指定されたマスタファイルがありません"
                Endsyori()
                Exit Sub
            End If
            With Label2
                .Text = "材料マスタファイルを読み込んでいます"
                .Update()
            End With

            Threading.Thread.Sleep(Waittime)

            ProgressBar1.Value = 10
            '---プロジェクトマスタテーブルの接続
            PdbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + sekisan.MasterFileName + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            '---材料マスタテーブルの接続
            ZdbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath & ";Jet OLEDB:Database Password=<DB_PASSWORD>;") '<<<<2017/04/07

            ' The workbook connection uses HDR=YES, so the first row of each sheet gives the
            ' column names that the later SELECT statements and name checks rely on. It is opened
            ' only to read the schema. Fill opens and closes it again by itself later.
            PdbConnection.Open()

            With Label2
                .Text = "材料マスタのシート名が正しいか" &
                        "チェック中・・・"
                .Update()
            End With

            Threading.Thread.Sleep(Waittime)

            ProgressBar1.Value = 20
            '---テーブルが存在するかチェック

            str1 = "材料マスタ" & "$"
            str2 = "分類マスタ" & "$"
            Dim MasterExistf As Boolean = False
            Dim DefbunExistf As Boolean = False

            ' With no restrictions, the schema table lists every table the provider reports for
            ' the workbook. Excel sheets appear with a trailing $, and quoted names end with '.
            Dim tb As DataTable = PdbConnection.GetOleDbSchemaTable _
            (System.Data.OleDb.OleDbSchemaGuid.Tables, _
               New Object() {Nothing, Nothing, Nothing, Nothing})


            PdbConnection.Close()

            For Each dtr As Object In tb.Rows

                str = CType(dtr("TABLE_NAME"), String)

                ' Only names equal to the exact strings str1 and str2 count. A quoted form of the
                ' same sheet name would not match.
                If str.EndsWith("$") = True Or str.EndsWith("'") = True Then
                    Debug.Print(str)

                    If str = str1 Then
                        MasterExistf = True

                    End If

                    If str = str2 Then
                        DefbunExistf = True
                    End If
                End If
            Next

            ' Both sheets must exist. If both are missing, the 分類マスタ message is written second, so
            ' it is the one shown.
            sekisan.MasterFileChkFlg = False
            If MasterExistf = True And DefbunExistf = True Then
                sekisan.MasterFileChkFlg = True
            End If

            If MasterExistf = False Then
                sekisan.MasfileErrStr = "シート名「材料マスタ」がありません"
            End If

            If DefbunExistf = False Then
                sekisan.MasfileErrStr = "シート名「分類マスタ」がありません"
            End If

            If sekisan.MasterFileChkFlg = False Then
                Endsyori()
                Exit Sub
            End If

            ProgressBar1.Value = 30
            With Label2
                .Text = "マスタファイルを読み込んでいます...."
                .Update()
            End With

            Threading.Thread.Sleep(Waittime)

            Dim ProTbl As DataTable = New DataTable
            Dim ZaiTbl As DataTable = New DataTable
            Dim DefMasTbl As DataTable = New DataTable
            GroupZaiTbl = New DataTable
            MExecl = New DataSet
            myProAdapter = New System.Data.OleDb.OleDbDataAdapter
            myZaiAdapter = New System.Data.OleDb.OleDbDataAdapter
            myDefMasAdapter = New System.Data.OleDb.OleDbDataAdapter
            myGroupZaiAdapter = New System.Data.OleDb.OleDbDataAdapter


            ' The sheet names are bracketed because they contain the $ suffix. ZaiSQL groups by
            ' 分類コード to give one row per distinct code for the cross-check against 分類マスタ.
            ProSQL = "SELECT 分類コード,マスタ表示名,材料名,規格,単位,単価1,単価2,単価3,単価4,工量1,工量2,工量3,工量4,備考  FROM [" & str1 & "]  "

            BunSQL = "SELECT 分類コード,分類名  FROM [" & str2 & "]  "
            ' This query runs on the database connection, not the workbook, and takes only codes
            ' beginning with A. These are the reference rows the workbook's 分類マスタ must reproduce.
            ZaiBunSQL = "SELECT 分類コード, 分類名  FROM(分類マスタ)  WHERE (分類コード LIKE 'A%') ORDER BY 分類コード"
            ZaiSQL = "SELECT   分類コード  FROM [" & str1 & "] GROUP BY (分類コード) ORDER BY 分類コード "

            myProAdapter = New System.Data.OleDb.OleDbDataAdapter(ProSQL, PdbConnection)
            myZaiAdapter = New System.Data.OleDb.OleDbDataAdapter(BunSQL, PdbConnection)
            myDefMasAdapter = New System.Data.OleDb.OleDbDataAdapter(ZaiBunSQL, ZdbConnection) 'パスワード 2017/04/07
            myGroupZaiAdapter = New System.Data.OleDb.OleDbDataAdapter(ZaiSQL, PdbConnection)
            MExecl.Clear()
            '---- データセットにファイルを読み込む
            myProAdapter.Fill(MExecl, "MasZaiTbl")
            myZaiAdapter.Fill(MExecl, "MasBunTbl")
            myDefMasAdapter.Fill(MExecl, "DefMasTbl")
            myGroupZaiAdapter.Fill(MExecl, "GZaiMasTbl")
            '----データテーブルにテーブル内容を代入
            ProTbl = MExecl.Tables("MasZaiTbl")
            ZaiTbl = MExecl.Tables("MasBunTbl")
            DefMasBunTbl = MExecl.Tables("DefMasTbl")
            GroupZaiTbl = MExecl.Tables("GZaiMasTbl")

            ProgressBar1.Value = 40

            With Label2
                .Text = "材料マスタの項目数が正しいか" &
                        "チェック...."
                .Update()
            End With

            Threading.Thread.Sleep(Waittime)

            ' The 材料マスタ query names 14 columns, so this count and the name loop below confirm the
            ' sheet produced exactly that layout.
            If ProTbl.Columns.Count <> 14 Then
                sekisan.MasfileErrStr = "材料マスタの項目数が違います[ " & ProTbl.Columns.Count & " ]件"
                sekisan.MasterFileChkFlg = False
                Endsyori()
                Exit Sub
            End If

            With Label2
                .Text = "材料マスタの項目名が正しいか" &
                        "チェック...."
                .Update()
            End With

            Threading.Thread.Sleep(Waittime)

            ' Compares column names by position against the expected order. The flag is set True
            ' on each match, so after a complete pass it stands True for the stages that follow.
            For i = 0 To ProTbl.Columns.Count - 1
                tstr = ""
                Select Case i
                    Case 0
                        tstr = "分類コード"
                    Case 1
                        tstr = "マスタ表示名"
                    Case 2
                        tstr = "材料名"
                    Case 3
                        tstr = "規格"
                    Case 4
                        tstr = "単位"
                    Case 5
                        tstr = "単価1"
                    Case 6
                        tstr = "単価2"
                    Case 7
                        tstr = "単価3"
                    Case 8
                        tstr = "単価4"
                    Case 9
                        tstr = "工量1"
                    Case 10
                        tstr = "工量2"
                    Case 11
                        tstr = "工量3"
                    Case 12
                        tstr = "工量4"
                    Case 13
                        tstr = "備考"
                    Case Else
                        tstr = "????????"
                End Select

                If ProTbl.Columns(i).ColumnName.ToString = tstr Then
                    sekisan.MasterFileChkFlg = True
                Else
                    sekisan.MasterFileChkFlg = False
                    sekisan.MasfileErrStr = "項目名：" & tstr & " 名称に問題があります"
                    Endsyori()
                    Exit Sub
                End If
            Next

            ProgressBar1.Value = 50
            With Label2
                .Text = "材料マスタの分類コード・単価・工量が正しいか" &
                        "チェック...."
                .Update()
            End With

            Threading.Thread.Sleep(Waittime)
            ' j is a 1-based data-row counter used only in the error message. It is incremented
            ' before any check, so the first data row reports as 1.
            tstr = Nothing
            j = 0
            For Each Protr As Object In ProTbl.Rows
                j += CType(1, Integer)
                tstr = Protr(0).ToString
                ' A blank code cell gives "" from ToString, and comparing with Nothing treats ""
                ' as equal, so rows without a code skip the code checks.
                If tstr <> Nothing Then
                    ' Only the A test uses the upper-cased, narrowed copy, so "a001" passes it.
                    ' The length and digit tests below use the text as read.
                    kana = StrConv(tstr.ToString.ToUpper, vbNarrow)
                    If kana.StartsWith("A") = False Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "材料マスタの分類コード[ " & tstr & " ]は最初の文字がAの必要があります"
                        Endsyori()
                        Exit Sub
                    End If
                    '----分類コードが４桁でないと

                    If tstr.ToString.Length <> 4 Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "材料マスタの分類コード[ " & Protr(0).ToString & " ]の文字数に問題があります"
                        Endsyori()
                        Exit Sub
                    End If
                    ' Safe to take Substring(1, 3) because the length was just confirmed as 4. For
                    ' example, "AB12" fails here because "B12" is not numeric.
                    If IsNumeric(tstr.Substring(1, 3)) = False Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "材料マスタの分類コード[ " & tstr & " ]に問題があります"
                        Endsyori()
                        Exit Sub
                    End If
                End If
                '-----材料名があるか
                If Not IsDBNull(Protr(0)) Then
                    If IsDBNull(Protr(1)) Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "材料名が空白です [ " & Protr(0).ToString & " ]の材料名に問題があります"
                        Endsyori()
                        Exit Sub
                    End If
                End If
                With Label2
                    '----単価・工量が数字列かチェック
                    .Text = "材料マスタの単価・工量のチェック...."
                    .Update()
                End With
                tstr = Nothing
                ' Columns 5 to 12 are 単価1 through 工量4. Empty cells are allowed, but any filled
                ' cell must be numeric. For example, "abc" in 単価2 on data row 3 reports 単価2 and
                ' row 3.
                For i = 5 To 12
                    If Not IsDBNull(Protr(i)) Then
                        '-----数値列でない
                        If IsNumeric(Protr(i)) = False Then
                            Select Case i
                                Case 5
                                    tstr = "単価1"
                                Case 6
                                    tstr = "単価2"
                                Case 7
                                    tstr = "単価3"
                                Case 8
                                    tstr = "単価4"
                                Case 9
                                    tstr = "工量1"
                                Case 10
                                    tstr = "工量2"
                                Case 11
                                    tstr = "工量3"
                                Case 12
                                    tstr = "工量4"
                            End Select
                            sekisan.MasterFileChkFlg = False
                            sekisan.MasfileErrStr = "材料マスタの" & tstr & "の " & j & " 行目が数値でありません"
                            Endsyori()
                            Exit Sub
                        End If
                    End If
                Next
            Next
            j = 0
            ProgressBar1.Value = 60
            With Label2
                .Text = "分類マスタの分類コードが正しいか" &
                        "チェック...."
                .Update()
            End With
            Threading.Thread.Sleep(Waittime)
            tstr = Nothing
            For Each Bunrtr As Object In ZaiTbl.Rows
                tstr = Bunrtr(0).ToString
                '-----式用材料なら分類コードがないため
                If tstr <> Nothing Then
                    If tstr.ToString.Length <> 4 Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "分類マスタの分類コード[ " & Bunrtr(0).ToString & " ]の文字数に問題があります"
                        Endsyori()
                        Exit Sub
                    End If
                    kana = StrConv(tstr.ToString.ToUpper, vbNarrow)
                    If kana.StartsWith("A") = False Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "分類マスタの分類コード[ " & tstr & " ]に問題があります"
                        Endsyori()
                        Exit Sub
                    End If
                    If IsNumeric(tstr.Substring(1, 3)) = False Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "分類マスタの分類コード[ " & tstr & " ]に問題があります"
                        Endsyori()
                        Exit Sub
                    End If

                    ' A 分類マスタ row that has a code must also have a name.
                    If IsDBNull(Bunrtr(1)) Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "分類マスタの分類コード[ " & tstr & " ]の分類名が空白です" & Chr(13) + Chr(10) & "分類名の空白は無効です"
                        Endsyori()
                        Exit Sub
                    End If
                End If

            Next

            With Label2
                .Text = "材料マスタ内の分類コードと分類マスタが正しいか" &
                        "チェック...."
                .Update()
            End With
            Threading.Thread.Sleep(Waittime)

            ProgressBar1.Value = 70
            ' Each distinct 材料マスタ code must appear in 分類マスタ. For example, if the materials use
            ' A001 and A002 but 分類マスタ lists only A001, the check stops on A002. Rows with a null
            ' code in either table are skipped.
            For Each Grouptr As Object In GroupZaiTbl.Rows   '  重複を除いた材料テーブルサーチ
                MoveFlg = False
                '------材料マスタをサーチ----------------------------------------
                If Not IsDBNull(Grouptr("分類コード")) Then
                    For Each bundr As Object In ZaiTbl.Rows   '  分類テーブルサーチ
                        If Not IsDBNull(bundr("分類コード")) Then
                            If Grouptr("分類コード") = bundr("分類コード") Then
                                MoveFlg = True
                                Exit For
                            End If
                        End If
                    Next
                    If MoveFlg = False Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "材料マスタの分類コード[ " & Grouptr("分類コード") & " ]が分類マスタにありません" & Chr(13) + Chr(10) &
                                                               "分類マスタに登録されていないと無効です"
                        Endsyori()
                        Exit Sub
                    End If

                End If
            Next
            ProgressBar1.Value = 80
            With Label2
                .Text = "本体の分類マスタとの照合チェック...."
                .Update()
            End With
            Threading.Thread.Sleep(Waittime)
            MoveFlg = False
            tstr = Nothing
            ' Runs in the opposite direction to the check above. Every reference code from the
            ' database must be present in the workbook's 分類マスタ, and its name must match. tstr
            ' keeps the workbook's name for the matched code.
            For Each MasDefBunTbl As Object In DefMasBunTbl.Rows
                MoveFlg = False
                str2 = MasDefBunTbl(0).ToString()
                For Each Bunkunr As Object In ZaiTbl.Rows
                    If str2 = Bunkunr(0).ToString Then
                        tstr = CType(Bunkunr(1).ToString, String)
                        MoveFlg = True
                        Exit For
                    End If
                Next
                ' Set on every pass; the value stays at 90 throughout this loop.
                ProgressBar1.Value = 90
                If MoveFlg = False Then
                    sekisan.MasterFileChkFlg = False
                    sekisan.MasfileErrStr = "分類コード[ " & MasDefBunTbl(0).ToString & " ]が材料マスタにありません"
                    Endsyori()
                    Exit Sub
                End If

                If MoveFlg = True Then
                    ' Both names are converted to narrow characters first, so full-width and
                    ' half-width forms of the same characters compare as equal.
                    If StrConv(MasDefBunTbl(1).ToString, vbNarrow) <> StrConv(tstr, vbNarrow) Then
                        sekisan.MasterFileChkFlg = False
                        sekisan.MasfileErrStr = "分類コード[ " & MasDefBunTbl(0).ToString & " ]の分類名が一致しません"
                        Endsyori()
                        Exit Sub
                    End If
                End If
            Next
            ' Every failure above exits early, so on reaching this point the flag was last set
            ' True by the column-name loop.
            If sekisan.MasterFileChkFlg = True Then
                With Label2
                    .Text = "マスタファイルのチェック完了"
                    .Update()
                End With
            Else
                With Label2
                    .Text = "マスタファイルは問題ありました"
                    .Update()
                End With


            End If

            ProgressBar1.Value = 100

            ' Holds the completed bar on screen for a second before Endsyori closes the form.
            Threading.Thread.Sleep(1000)
            Endsyori()
            Exit Sub
        Catch ex As Exception
            ' Stops the timer, reports the exception through sekisan.ErrMsg, and records a generic
            ' failure. Errors from connections, missing columns or Fill all end up here.
            Timer1.Stop()
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            sekisan.MasterFileChkFlg = False
            sekisan.MasfileErrStr = "マスタファイルの基本部分に問題があると思います"
            Endsyori()
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Ends every path through MasfileChk. On success it closes the form straight away. On failure
    ''' it keeps the form open, shows MasfileErrStr in Label4, and reveals Button1 so the user
    ''' closes it after reading the message.
    ''' </summary>
    Private Sub Endsyori()
        If sekisan.MasterFileChkFlg = True Then
            Me.Close()
            Exit Sub
        End If
        Label4.Visible = True
        Label4.Text = sekisan.MasfileErrStr
        Label2.Update()
        Button1.Visible = True
        Exit Sub

    End Sub

    ''' <summary>
    ''' MasfileChk runs before the timer is stopped. Its blocking work does not pump messages, so
    ''' the timer cannot tick a second time in the meantime.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        MasfileChk()
        Timer1.Stop()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Visible only after a failure; it closes the form and leaves the error flag and message in
    ''' sekisan.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
        Exit Sub
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub Masload_f_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub
End Class
