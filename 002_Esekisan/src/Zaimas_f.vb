' Material-master dialog. On load it restores its size and checkbox states from the INI file,
' reads history, loads the material master and prepares its grids; on closing it writes those
' settings back. ReadMdb replaces the shared sekisan.ZairyoInputTbl with material rows read from
' another estimate's Access file. It keeps the prior table in TmpTbl so that a classification
' mismatch can restore it. Closing without OK asks before discarding rows in DataGridView3, and a
' close that goes ahead ends with RirekiPutZai.
Partial Public Class Zaimas_f
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView7 As DataGridView
    Friend WithEvents DataGridView8 As DataGridView
    Friend WithEvents Button3 As Button
    Friend WithEvents Label41 As Label
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    Friend WithEvents OpenFileDialog2 As OpenFileDialog
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents CheckBox17 As CheckBox
    Friend WithEvents CheckBox15 As CheckBox
    Friend WithEvents CheckBox16 As CheckBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents ToolStripLabel1 As ToolStripButton
    Friend WithEvents マスタファイルを選択ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents マスタファイルをエクセルで開くToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents マスタファイルリロードToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents Label11 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents Panel9 As Panel
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator

    ''' <summary>
    ''' Setting DialogResult to OK before Close lets FormClosing skip its discard confirmation, so
    ''' entered rows are kept without a prompt.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Console.WriteLine("OK_Button_Click")

        Me.Close()
    End Sub
    ''' <summary>
    ''' Closing with a non-OK result makes FormClosing ask before discarding any rows in
    ''' DataGridView3.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Zaimas_f_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Console.WriteLine("フォームを閉じます")
        Dim chk As CheckBox
            ' Only a checked box's Tag is written, and each write goes to the same MasKou key, so
            ' when several boxes are checked the last one visited wins.
            For Each chk In Me.Panel2.Controls
                If chk.Checked = True Then
                    Call INI.WriteINI("ZaiMaster", "MasKou", chk.Tag)
                End If
            Next
            ' The same rule applies here, with Panel1 writing the MasTan key.
            For Each chk In Me.Panel1.Controls
                If chk.Checked = True Then
                    Call INI.WriteINI("ZaiMaster", "MasTan", chk.Tag)
                End If
            Next
        ' These settings are saved before the discard question below, so they persist even if the
        ' user answers No and the form stays open.
        Call INI.WriteINI("Zaimas_f", "Width", Me.Width)
        Call INI.WriteINI("Zaimas_f", "Height", Me.Height)
        Call INI.WriteINI("Zaimas_f", "Tv1_Width", Me.TreeView1.Width)
        Call INI.WriteINI("Zaimas_f", "BikouChk", Me.CheckBox5.Checked)
        Call INI.WriteINI("Zaimas_f", "CalcChk", Me.CheckBox9.Checked)
        Call INI.WriteINI("Zaimas_f", "EnterChk", Me.CheckBox8.Checked)
        Call INI.WriteINI("Zaimas_f", "TeiSuu", Me.CheckBox15.Checked)
        Call INI.WriteINI("Zaimas_f", "TeiTan", Me.CheckBox16.Checked)
        Call INI.WriteINI("Zaimas_f", "TeiBikou", Me.CheckBox17.Checked)
        Call INI.WriteINI("Zaimas_f", "ZaimasDragChk", Me.CheckBox6.Checked)
        Call INI.WriteINI("Zaimas_f", "ZaimasDropDownFlg", Me.CheckBox7.Checked)

        ' Any close other than OK with rows in DataGridView3 needs a Yes; otherwise e.Cancel keeps
        ' the form open and RirekiPutZai is skipped.
        If Not DialogResult = DialogResult.OK Then
            Dim cnt As Integer = DataGridView3.Rows.Count
            If Not cnt = 0 Then
                If MessageBox.Show("データ入力済件数が " & cnt & " 件あります" & vbCrLf &
                "この内容は破棄されますが宜しいですか？", "確認", MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        ' Reached only for an OK close, an empty DataGridView3 or a Yes answer.
        Call RirekiPutZai()


    End Sub

    Private Sub Zaimas_f_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Utiwake_F.Hide()

        ToolStripStatusLabel2.Text = Nothing
        ToolStripStatusLabel1.Text = Nothing
        Label12.Text = Nothing
        Label14.Text = Nothing
        Label15.Text = Nothing
        Label16.Text = Nothing
        Label20.Text = Nothing
        LbTan.Text = Nothing
        LbKou.Text = Nothing
        Label22.Text = Nothing
        Label28.Text = Nothing

        ZaiCalcFlg = False
        Me.Label15.Text = "【見積番号】: " & sekisan.SekisanCode & "  【見積件名】：" & sekisan.SekisanName
        Me.Label16.Text = "【工事項目】：" & sekisan.KoumokuName
        Me.Text = "【見積ファイル】" & sekisan.DefFilePath
        ' Each ReadINI call supplies the value used when the key is absent, so a first run opens
        ' at 1140 by 660 with the tree 190 wide.
        Me.Width = INI.ReadINI("Zaimas_f", "Width", 1140)
        Me.Height = INI.ReadINI("Zaimas_f", "Height", 660)
        Me.TreeView1.Width = INI.ReadINI("Zaimas_f", "Tv1_Width", 190)

        Me.CheckBox5.Checked = INI.ReadINI("Zaimas_f", "BikouChk", True)
        Me.CheckBox9.Checked = INI.ReadINI("Zaimas_f", "CalcChk", True)
        Me.CheckBox8.Checked = INI.ReadINI("Zaimas_f", "EnterChk", False)
        Me.CheckBox15.Checked = INI.ReadINI("Zaimas_f", "TeiSuu", False)
        Me.CheckBox16.Checked = INI.ReadINI("Zaimas_f", "TeiTan", False)
        Me.CheckBox17.Checked = INI.ReadINI("Zaimas_f", "TeiBikou", False)

        Me.CheckBox6.Checked = INI.ReadINI("Zaimas_f", "ZaimasDragChk", True)
        Me.CheckBox7.Checked = INI.ReadINI("Zaimas_f", "ZaimasDropDownFlg", False)

        Me.KeyInFlg = False
        Me.KenSetFlg = False

        ' The input path starts as the current estimate's own file; ReadMdb reads whatever path
        ' this holds when it runs.
        sekisan.ZaiInputFilePath = sekisan.DefFilePath
        Call Me.RirekiGetZai()

        ' BunIni1 and Dg1ini run only when Zaimasset returns True; otherwise the message is shown
        ' and loading continues without them.
        If Zaimasset() Then
            Call Me.BunIni1()
            Call Me.Dg1ini()
        Else
            MsgBox("材料マスタの問題あり")
        End If

        ' Clearing the filter first makes the label count every reference row; ZaiView is then
        ' narrowed to 分類コード '999' before DG3ini.
        sekisan.ZaiInputView.RowFilter = Nothing
        Me.Label41.Text = "他見積参照データーは、" & sekisan.ZaiInputView.Count & " 件あります"
        ZaiView.RowFilter = "分類コード = '999'"
        Me.DG3ini()
    End Sub

    ''' <summary>
    ''' Returns True after replacing sekisan.ZairyoInputTbl with the rows read from
    ''' sekisan.ZaiInputFilePath, or False after rolling back when any row's classification is not
    ''' in buview.
    ''' </summary>
    Public Function ReadMdb() As Boolean
        Dim cntb As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Dim adptb As New OleDb.OleDbDataAdapter



        Dim ds As New DataSet
        Dim sqlc As String
        Dim PrBar As ToolStripProgressBar
        PrBar = ToolStripProgressBar1
        Dim Tbli = "ZaiIntbl"
        Dim Tblt = "ZaiInTbl"

        ' The inner joins drop rows that have no matching estimate or classification. LIKE 'A___'
        ' keeps codes of A plus exactly three characters, so A010 passes while A01 and B010 do
        ' not. Rows with an empty 材料名 are also excluded.
        cntb = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.ZaiInputFilePath &
                                      ";Jet OLEDB:Database Password=" & "YOUR_DB_PASSWORD" & ";")

        'CM1のLikeはあてにならない
        sqlc = "SELECT  材料集計表.ID, 材料集計表.見積コード, 材料集計表.工事項目コード, 材料集計表.材料番号, " &
               "材料集計表.分類コード, 材料集計表.材料名, 材料集計表.規格, 材料集計表.原価数量, 材料集計表.単位, " &
               "材料集計表.原価単価, 材料集計表.工量, 材料集計表.提出数量, 材料集計表.提出単価, 材料集計表.備考, " &
               "材料集計表.Chk,見積マスタ.見積件名, 分類マスタ.分類名 " &
               "FROM ((材料集計表 INNER JOIN 見積マスタ ON 材料集計表.見積コード = 見積マスタ.見積コード) " &
               "INNER JOIN  " &
               " 分類マスタ ON 材料集計表.分類コード = 分類マスタ.分類コード) " &
               "WHERE (材料集計表.分類コード LIKE 'A___') AND (材料集計表.材料名 <> '')"

        Dim Tbl_ZaiInTbl As DataTable

        adptb = New OleDb.OleDbDataAdapter(sqlc, cntb)

        ds.Clear()
        ' Fill opens and closes the connection itself. The table is created as ZaiIntbl but read
        ' back as ZaiInTbl, which works because DataSet table lookup falls back to a
        ' case-insensitive match.
        adptb.Fill(ds, Tbli)
        Tbl_ZaiInTbl = ds.Tables(Tblt)
        ' The previous table is copied into TmpTbl before being replaced, so the validation loop
        ' below can restore it.
        TmpTbl = sekisan.ZairyoInputTbl.Copy
        sekisan.ZairyoInputTbl = Tbl_ZaiInTbl.Copy

        Dim tcnt As Long = sekisan.ZairyoInputTbl.Rows.Count

        PrBar.Value = 0

        TabControl1.Refresh()

        sekisan.ZaiInputView.Table = sekisan.ZairyoInputTbl
        Dim zcdk As Boolean = False

        ' Every imported row must match some buview row on both 分类コード and 分類名; for example, an
        ' A010 row whose 分類名 differs from buview's A010 fails the whole import.
        For Each zrow As Object In sekisan.ZairyoInputTbl.Rows
            zcdk = False
            For Each bzrow As Object In buview
                If zrow("分類コード") = bzrow("分類コード") And zrow("分類名") = bzrow("分類名") Then
                    zcdk = True
                    Exit For
                End If
                If zcdk = True Then
                    Exit For
                End If
            Next
            ' One unmatched row aborts the import: the old table and the view binding are
            ' restored, the view is filtered to '999', and TmpTbl is emptied.
            If zcdk = False Then
                ReadMdb = False
                MsgBox("分類コードが一致しません" & vbCrLf &
                       "処理を中止します")
                Me.ToolStripProgressBar1.Value = 0
                sekisan.ZairyoInputTbl = TmpTbl.Copy
                sekisan.ZaiInputView.Table = sekisan.ZairyoInputTbl
                sekisan.ZaiInputView.RowFilter = "分類コード = '999'"
                TmpTbl.Clear()
                Exit Function
            End If

        Next

        ' The count comes from the unfiltered view now bound to the new table.
        Me.Label41.Text = "他見積参照データーは、" & sekisan.ZaiInputView.Count & " 件あります"
        TmpTbl.Clear()
        ReadMdb = True
        Label20.Text = "【材料入力用参照積算ファイル】： " & sekisan.ZaiInputFilePath

    End Function
End Class
