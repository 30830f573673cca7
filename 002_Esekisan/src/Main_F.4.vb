' Handles part of the main form's estimate work: deleting an estimate along with its related rows,
' editing its header through a bound dialog, maintaining the classification master, reloading
' after an Excel import, swapping blank dates with today's date in bindings, and checking the
' usage period. All data sits in the shared DataSet Dset, whose tables are filled by
' OleDbDataAdapters. Each change follows the same steps: edit or delete rows in the DataTable,
' attach an OleDbCommandBuilder to the adapter, call Update, then Clear and Fill the table from
' the database again. BSource and DataGridView1 track the current estimate, and PutKin, KenChk and
' SetCode are called after reloads.
Imports System.Data.OleDb

Partial Public Class Main_F
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the current estimate and every row with its 見積コード, starting with the child tables
    ''' ZaiTbl, KoumokuTbl and KeiKijyunTbl and ending with KenTbl. Each table is saved and reloaded
    ''' before the next one is processed.
    ''' </summary>
    Sub KenDel()

        Dim ZaiSCH As String
        Dim RCO As Integer


        ' One builder is reused by pointing its DataAdapter at each adapter in turn. This makes
        ' that adapter's Update generate the DELETE commands from its SelectCommand.
        Dim CNB As New OleDbCommandBuilder

        If sekisan.SekisanCode = vbNullString Then
            MessageBox.Show("見積件名を指定してください", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If

        ' If the current row is the grid's last row, RCO steps back one so it still points at a
        ' row after the deletion. For example, with 5 rows and index 4 current, RCO becomes 3.
        RCO = DataGridView1.CurrentRow.Index
        If RCO = DataGridView1.Rows.Count - 1 Then
            RCO = RCO - 1
        End If


        ' The code comes from the binding source's current item, not from grid row RCO.
        ZaiSCH = CType(BSource.Current, DataRowView)("見積コード").ToString

        If MessageBox.Show("【" & ZaiSCH & "】を削除します" & vbCrLf &
                           "この件名に関する全ての材料も削除されます" & vbCrLf &
                           "削除すると元には戻せません" & vbCrLf &
                           "よろしいですか", "削除確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim workRow As DataRow
            ' DataRow.Delete on a loaded row only marks it as Deleted, so the For Each can
            ' continue over the same collection.
            For Each workRow In ZaiTbl.Rows
                If workRow("見積コード").ToString = ZaiSCH Then
                    workRow.Delete() '行を削除
                    workRow.EndEdit()
                End If
            Next

            CNB.DataAdapter = ZaiDadp
            ' Sends the deletes to the database, then the table is emptied and refilled so it
            ' holds only surviving rows.
            ZaiDadp.Update(Dset, "Zaitbl")

            ZaiTbl.Clear()
            ZaiDadp.Fill(Dset, "Zaitbl") 'Select Msg
            '****************************************************************************

            For Each workRow In KoumokuTbl.Rows
                If workRow("見積コード").ToString = ZaiSCH Then
                    workRow.Delete() '行を削除
                    workRow.EndEdit()
                End If
            Next

            CNB.DataAdapter = KoumokuDadp
            KoumokuDadp.Update(Dset, "Koumokutbl")

            KoumokuTbl.Clear()
            KoumokuDadp.Fill(Dset, "Koumokutbl") 'Select Msg
            '****************************************************************************

            Console.WriteLine("'-------------------------------------")
            Console.WriteLine(ZaiSCH & "   " & ZaiSCH.ToString.Length())
            For Each workRow In KeiKijyunTbl.Rows
                ' Here and in KenTbl the stored code is trimmed before comparing, while ZaiTbl and
                ' KoumokuTbl compare it as stored. A code saved with trailing spaces therefore
                ' matches only in these two tables.
                If Trim(workRow("見積コード").ToString) = ZaiSCH Then
                    Console.WriteLine("削除しました")
                    workRow.Delete() '行を削除
                    workRow.EndEdit()
                End If
            Next

            Console.WriteLine("'-------------------------------------")

            CNB.DataAdapter = KeisanKijyunDadp
            KeisanKijyunDadp.Update(Dset, "KeiKijyunTbl")

            KeiKijyunTbl.Clear()
            KeisanKijyunDadp.Fill(Dset, "KeiKijyunTbl") 'Select Msg

            ' KenTbl is refilled before scanning, so the rows deleted are the ones currently in
            ' the database.
            KenTbl.Clear()
            KenDAdp.Fill(Dset, "kentbl") 'Select Msg

            For Each workRow In KenTbl.Rows
                If Trim(workRow("見積コード").ToString) = ZaiSCH Then
                    workRow.Delete() '行を削除
                    workRow.EndEdit()
                End If
            Next

            CNB.DataAdapter = KenDAdp
            KenDAdp.Update(Dset, "kentbl")

            KenTbl.Clear()
            KenDAdp.Fill(Dset, "kentbl") 'Select Msg

            ' KenZeroFlg, read after KenChk, chooses between the empty-list message and
            ' reselecting grid row RCO.
            PutKin()
            KenChk()
            If KenZeroFlg Then
                ToolStripStatusLabel1.Text = "  件数はありません  "
            Else
                My.Application.Log.WriteEntry(Date.Now.ToString & " : 【" & ZaiSCH & "】Delete")
                DataGridView1.Rows(RCO).Selected = True

                ' Moves the binding source to the estimate whose code is in column 0 of grid row
                ' RCO, so the current item matches the selected grid row.
                BSource.Position = BSource.Find("見積コード", DataGridView1.Item(0, RCO))

                ToolStripStatusLabel1.Text = "  件数は " & KenTbl.Rows.Count & " 件あります      "
            End If

            MessageBox.Show("削除しました", "削除確認", MessageBoxButtons.OK, MessageBoxIcon.Question)
            ' Runs RCO times after Find, so with RCO 3 the binding source gets three more MoveNext
            ' calls before SetCode.
            For wcou = 0 To RCO - 1
                BSource.MoveNext()
            Next

            SetCode()
        End If

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        KenDel()
    End Sub

    '※ NULLの場合は今日の日付を設定
    Private Sub DTFormatter(ByVal sender As Object, ByVal e As ConvertEventArgs)
        Dim b As Binding = CType(sender, Binding)
        If Equals(e.DesiredType, GetType(DateTime)) AndAlso
           Equals(e.Value.GetType(), GetType(DBNull)) Then
            '表示する際にテキストが空の場合は、Today（現在の日付）を使用する
            e.Value = Today
        End If
    End Sub

    ''' <summary>
    ''' Parse handler paired with DTFormatter. Because any value equal to Today becomes DBNull, a
    ''' date deliberately set to today is also stored as DBNull.
    ''' </summary>
    Private Sub DTParser(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If Equals(e.DesiredType, GetType(DateTime)) AndAlso
           Equals(e.Value.GetType(), GetType(DateTime)) AndAlso
           CDate(e.Value).Equals(Today) Then
            'データソースを更新する際に、Today（現在の日付）ならば、
            '値をDBNullにする
            e.Value = DBNull.Value
        End If
    End Sub
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        ' Keeps the grid's own row deletion from running, since it would skip the confirmation and
        ' child-table cleanup done in KenDel.
        If e.KeyCode = Keys.Delete Then
            'Deleteキーが押されたときは、
            'キーが押されたことによる基本機能が実行されないようにする
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' INIファイルで指定してあるデータファイルのPath確認
    ''' </summary>
    ''' <returns>
    ''' INIファイルにデーターファイルのPathがあるとTure
    ''' なければFalse
    ''' Trueでもデータファイルがなければ false
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function StartUpPathChk() As Boolean

        ' With the Nothing default, a missing key yields an empty path and the function returns
        ' False without checking the file.
        sekisan.DefFilePath = INI.ReadINI("Main", "DefFilePath", Nothing)
        If sekisan.DefFilePath <> vbNullString Then

            If File.FileExist(sekisan.DefFilePath) Then
                ' A version mismatch also sets KenZeroFlg before returning False.
                If Not File.VerChk(sekisan.DefFilePath) Then
                    MessageBox.Show("ファイルのバージョンが違います" & vbCrLf &
                                    "このファイルは開けません", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    KenZeroFlg = True
                    Return False
                End If
                Return True
            End If
        End If
        Return False
    End Function
    Private Sub DataGridView1_DoubleClick(sender As Object, e As EventArgs) Handles DataGridView1.DoubleClick
    End Sub

    ''' <summary>
    ''' Lets the user edit the classification master (BunTbl) in Setting_F. Codes referenced by
    ''' GroupZaiTbl are flagged 編集不可. After OK and a second confirmation, BunTbl is synchronised
    ''' with the grid, saved, reloaded and checked with File.BunChk.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        ' GroupZaiTbl is reloaded first so the in-use flags reflect the database.
        GroupZaiTbl.Clear()
        GZaiDadp.Fill(Dset, "GroupZaiTbl")

        Dim Res As DialogResult
        With Setting_F.DataGridView1
            Dim flg As Boolean = False
            Try
                .Columns.Add("分類コード", "分類コード")
                .Columns.Add("分類名", "分類名")
                .Columns.Add("Msg", "状態")
                .Columns.Add("Flg", "フラグ")
                Dim crow As DataGridViewRow
                For Each myRow In BunTbl.Rows
                    crow = New DataGridViewRow
                    crow.CreateCells(Setting_F.DataGridView1)
                    crow.Cells(0).Value = myRow("分類コード")   ' BuTbl の分類コード
                    crow.Cells(1).Value = myRow("分類名")       ' BuTbl の分類名

                    'myRowのコードでGroupZaiTblが参照中かどうかを調べ
                    '編集可能かどうかを設定する
                    If GroupZaiTbl.Rows.Count = 0 Then
                        crow.Cells(2).Value = "編集可"
                        crow.Cells(3).Value = True
                    Else
                        ' Each non-matching group row writes 編集可, and the first match writes 編集不可
                        ' and stops. For example, with group codes A, B, C and row code B, the
                        ' result is 編集不可; with row code D it stays 編集可.
                        For Each GrouprRow In GroupZaiTbl.Rows
                            If myRow("分類コード") = GrouprRow("分類コード") Then
                                crow.Cells(2).Value = "編集不可"
                                crow.Cells(3).Value = False
                                crow.Cells(2).Style.ForeColor = Color.Red
                                Exit For
                            Else
                                crow.Cells(2).Value = "編集可"
                                crow.Cells(3).Value = True
                            End If
                        Next
                    End If

                    .Rows.Add(crow)
                Next

                Setting_F.StartPosition = FormStartPosition.CenterParent
                Res = Setting_F.ShowDialog

                'OK ボタンが押された場合の処理
                If Res = DialogResult.OK Then

                    Res = MsgBox("分類マスタが変更されています " & vbCrLf & "変更を反映しますか？", MsgBoxStyle.OkCancel)
                    'OK
                    If Res = DialogResult.OK Then
                        ' 仮想ＤＧからＤＴを更新する
                        For Each datarow As DataGridViewRow In .Rows
                            flg = False

                            For Each myRow In BunTbl.Rows
                                'Bunテーブルにある場合 
                                If datarow.Cells("分類コード").Value = myRow("分類コード") Then
                                    myRow("分類名") = datarow.Cells("分類名").Value
                                    myRow.EndEdit()
                                    flg = True
                                    Exit For
                                End If
                            Next


                            'Bunテーブルに無い場合（新規追加）
                            If flg = False Then
                                Dim vrow As DataRow
                                vrow = BunTbl.NewRow
                                vrow("分類コード") = datarow.Cells("分類コード").Value
                                vrow("分類名") = datarow.Cells("分類名").Value
                                vrow.EndEdit()
                                Dset.Tables("BunTbl").Rows.Add(vrow)
                            End If
                        Next

                        'ＤＢからも削除する
                        For Each myRow In BunTbl.Rows
                            flg = False
                            For Each datarow As DataGridViewRow In .Rows
                                If datarow.Cells("分類コード").Value = myRow("分類コード") Then
                                    flg = True
                                    Exit For
                                End If
                            Next

                            If flg = False Then
                                myRow.delete
                                myRow.EndEdit
                            End If
                        Next

                        Dim CNB As New OleDbCommandBuilder

                        ' Update sends the updates, inserts and deletes from both passes in one
                        ' call.
                        CNB.DataAdapter = BunDadp
                        BunDadp.Update(Dset, "BunTbl")

                        BunTbl.Clear()
                        BunDadp.Fill(Dset, "BunTbl")

                        '分類チェック
                        If Not sekisan.MasterFileName = vbNullString Then
                            If File.BunChk() Then
                                sekisan.MasterFileChkFlg = True
                            Else
                                sekisan.MasterFileChkFlg = False
                                MsgBox("現在設定してある材料マスタと分類名或いは分類コードが一致しないため" & vbCrLf & "材料マスタは利用できません", MsgBoxStyle.OkOnly)
                            End If
                        End If

                    Else
                        'キャンセル
                        MsgBox("変更しませんでした", MsgBoxStyle.OkOnly)
                    End If
                End If
            Catch ex As Exception
                ' Any exception in building, showing or saving is reported through sekisan.ErrMsg
                ' instead of propagating.
                sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            Finally
                ' Disposing the default form instance means the next use creates a fresh
                ' Setting_F, so the columns added above are not added twice.
                Setting_F.Dispose()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Requires a selected estimate, shows the Excel import dialog, and reloads data only when the
    ''' import reports success through ExcelImpLocFlg.
    ''' </summary>
    Private Sub Excel_import_Click(sender As Object, e As EventArgs) Handles Excel_import.Click

        If sekisan.SekisanCode = vbNullString Then
            MessageBox.Show("見積件名を指定してください", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If

        ' Cleared before the dialog so only a flag set during this import triggers the reload.
        sekisan.ExcelImpLocFlg = False
        ExcelImp_F.StartPosition = FormStartPosition.CenterParent
        ExcelImp_F.ShowDialog()
        ExcelImp_F.Dispose()
        ' After an import the lines and work items are read again, so the list's totals include them.
        If sekisan.ExcelImpLocFlg Then
            ZaiTbl.Clear()
            KoumokuTbl.Clear()
            ZaiDadp.Fill(Dset, "ZaiTbl")
            KoumokuDadp.Fill(Dset, "KoumokuTbl")
            PutKin()
        End If
    End Sub

    ''' <summary>
    ''' Edits the current estimate's header. KenEditDlg's controls are bound to BSource, while the
    ''' 月日 field goes through this form's TextBox2. OK saves and refills KenTbl; cancel undoes the
    ''' pending edit on the current item.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim D_Res As DialogResult

        KenEditDlg.Label2.DataBindings.Add("text", BSource, "見積コード")
        KenEditDlg.TextBox1.DataBindings.Add("text", BSource, "見積件名")
        KenEditDlg.TextBox2.DataBindings.Add("text", BSource, "備考1")
        KenEditDlg.TextBox3.DataBindings.Add("text", BSource, "備考2")
        KenEditDlg.TextBox4.DataBindings.Add("text", BSource, "備考3")
        KenEditDlg.ComboBox1.DataBindings.Add("text", BSource, "提出先")
        KenEditDlg.ComboBox2.DataBindings.Add("text", BSource, "担当者")
        KenEditDlg.CheckBox1.DataBindings.Add("checked", BSource, "完了Chk1")

        ' Current is a DataRowView accessed late-bound, so the column is read by name.
        TextBox2.Text = BSource.Current("月日").ToString
        KenEditDlg.StartPosition = FormStartPosition.CenterParent


        Dim RCO As Integer

        ' Index captured before the refill, because Fill rebuilds the rows and resets the binding
        ' position.
        RCO = DataGridView1.CurrentRow.Index

        D_Res = KenEditDlg.ShowDialog()

        If D_Res = DialogResult.OK Then
            BSource.Current("月日") = TextBox2.Text
            BSource.EndEdit()

            Dim CNB As New OleDbCommandBuilder
            CNB.DataAdapter = KenDAdp
            KenDAdp.Update(Dset, "KenTbl")
            KenTbl.Clear()
            KenDAdp.Fill(Dset, "KenTbl")
            BSource.Position = RCO

            ' Recalculation runs only when sekisan.KInChgFlg is set.
            If sekisan.KInChgFlg Then
                PutKin()
            End If
        Else
            BSource.CancelEdit()
        End If
        SetCode()

        ' RCO is taken before the refill so the same row is current (SetCode above) and selected again.
        DataGridView1.Rows(RCO).Selected = True
        ' Disposing the dialog drops the bindings added above, so the next call can add them again
        ' on a fresh instance.
        KenEditDlg.Dispose()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub バージョン情報ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles バージョン情報ToolStripMenuItem.Click
        F_About.StartPosition = FormStartPosition.CenterParent
        F_About.ShowDialog()
        F_About.Dispose()
    End Sub

    Private Sub ヘルプToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ヘルプToolStripMenuItem.Click
        File.HelpShow(1001, "")
    End Sub


    ''' <summary>
    ''' Loads the registry settings and computes two day counts: Datecnt, from today to the limit
    ''' date Kdate, and AllKikan, from Rdate to Kdate. For example, if Kdate is 10 days ahead,
    ''' Datecnt is 10.
    ''' </summary>
    Public Sub DateChk()

        RegSetting.Settings.LoadFromRegistry()
        File.LimitDate = RegSetting.Settings.Instance.Kdate

        sekisan.Datecnt = DateDiff(DateInterval.Day, Date.Today, File.LimitDate)

        sekisan.AllKikan = DateDiff(DateInterval.Day, RegSetting.Settings.Instance.Rdate, RegSetting.Settings.Instance.Kdate)

        ' A Datecnt of zero or below, meaning the limit date is today or past, sets LimitFlg.
        If sekisan.Datecnt <= 0 Then
            sekisan.LimitFlg = True
        Else
            sekisan.LimitFlg = False
        End If


        ' Datecnt from 1 to 15 sets DateOut and copies the INI Authentication Chk value (True when
        ' missing) into Flg.
        If sekisan.Datecnt <= 15 And sekisan.Datecnt > 0 Then
            DateOut = True
            If CBool(INI.ReadINI("Authentication", "Chk", True)) Then
                INI.WriteINI("Authentication", "Flg", True)
            Else
                INI.WriteINI("Authentication", "Flg", False)
            End If
        End If

        ' When the limit is reached, End_F shows the limit date and CloseFlg is set after it
        ' closes.
        If sekisan.LimitFlg = True Then
            'ユーザー認証
            End_F.Label1.Text = File.LimitDate
            End_F.StartPosition = FormStartPosition.CenterScreen
            End_F.ShowDialog()
            End_F.Dispose()
            CloseFlg = True
            If CBool(INI.ReadINI("Authentication", "Chk", True)) Then
                INI.WriteINI("Authentication", "Flg", True)
            Else
                INI.WriteINI("Authentication", "Flg", False)
            End If
        End If
    End Sub

    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        ' クリックした位置のセルを調べる
        hti = DataGridView1.HitTest(e.X, e.Y)
    End Sub
End Class
