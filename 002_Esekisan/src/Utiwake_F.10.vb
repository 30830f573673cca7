' Runs the material-entry part of Utiwake_F. The single grid DataGridView3 switches between three
' stages, kept in ZaiMasDgvSet: 1 is a material list, 2 is the specs from Kikakudv, and 3 is a
' numeric keypad from Calcdv. Double-click or Enter moves from 1 to 2 to 3, and CalcEnter returns
' from the keypad to the specs; BSkey (Backspace, right click or Button5) steps back a stage and
' clears the boxes that stage filled. A single click fills the entry boxes from the master view
' Masdv, and keypad digits build the shared string Calcstr, which ZaiInTxt14 shows as an integer.
' Other handlers load or reload the Excel material master through the masload_f dialog and the INI
' file, show raw views, and set Editflg when totals or rows change.
Option Explicit On

Imports Microsoft.VisualBasic.FileIO

Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

#Region "変数定義"

    '抽出分類コード
    ''抽出コード材料マスタデータテーブル
    ''選択分類コード材料データテーブル
    ''規格データテーブル
    ''計算式データテーブル

    'DataGridViewの設定確認用

    '計算式 材料名 規格名 材料マスタ名

#End Region

    Private Sub DataGridView3_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        ' Any runtime error here jumps to L1. On the number pad it shows the message and resets
        ' Calcstr to the value shown in the box; elsewhere it ends the handler with no message.
        On Error GoTo L1
        'IsDBNullによる判定
        If Not IsDBNull(DataGridView3.CurrentCell.Value) Then
            'CurrentCellのValueプロパティの値をstring型に変換する
            Dim str As String = CStr(DataGridView3.CurrentCell.Value)
            ' ZaiMasDgvSet says which list the grid shows. A single click in stages 1 and 2 only
            ' fills boxes and does not change the stage; double-click or Enter does that.
            Select Case ZaiMasDgvSet
                '抽出材料のとき
                Case 1
                    ZaiNameSet(str)
                    ''名前から材料を抽出し材料データに使用する
                    Exit Sub
                    '規格選択のとき
                Case 2
                    ' MasKikakumei must be set before KikakuSet, whose filter combines it with
                    ' MasZaimei from the earlier material choice.
                    MasKikakumei = str
                    KikakuSet()
                    ''規格の名前から材料を抽出し材料データに使用する
                    Exit Sub
                    '計算式入力中のとき
                Case 3
                    ' Keypad cell text is either a digit or a command word. Calcstr keeps the raw
                    ' digits while the box shows them as an integer, so leading zeros vanish: "0"
                    ' then "5" gives Calcstr "05" and the box shows 5. Past Int32 range, for
                    ' example appending 1 to 2147483647, Convert.ToInt32 raises an overflow and L1
                    ' puts the buffer back to 2147483647.
                    If IsNumeric(str) Then
                        Calcstr += str
                        ZaiInTxt14.Text = CStr(Convert.ToInt32(Calcstr))
                    ElseIf str = "DEL" Then
                        ' When only one digit or none remains, the buffer is cleared and the box
                        ' is left blank.
                        If Len(Calcstr) > 1 Then Calcstr = Calcstr.Substring(0, Calcstr.Length - 1) Else Calcstr = Nothing
                        ZaiInTxt14.Text = If(Calcstr Is Nothing, Nothing, CStr(Convert.ToInt32(Calcstr)))
                    ElseIf str = "CLR" Then
                        Calcstr = Nothing
                        ZaiInTxt14.Text = Nothing

                    ElseIf str = "ENTER" Then
                        ' CalcEnter clears Calcstr and moves the grid back to stage 2 unless its
                        ' ZaiNewset step fails.
                        CalcEnter()
                        ''計算式を集輸額に代入し継続入力フラッグのチェック並びに
                        ''DataGridView3を材料データへ変更
                    End If
                    ''材料マスタから材料選択中のとき
                Case Else
                    Exit Sub
            End Select
        End If
' Normal completion also falls through to this label; Err.Number is then 0, so nothing changes.
L1:
        If Err.Number <> 0 AndAlso ZaiMasDgvSet = 3 Then
            Calcstr = If(ZaiInTxt14.Text = "", Nothing, ZaiInTxt14.Text)
            MsgBox(Err.Description)
        End If
    End Sub
    ''' <summary>
    ''' Looks up the master row for the current material and spec and copies its unit, one of four
    ''' prices and one of four labour values into the entry boxes. The filter stays on Masdv
    ''' afterwards, so the shared view shows only these rows until another lookup or Button15 clears
    ''' it.
    ''' </summary>
    Private Sub KikakuSet()
        ' Single quotes are doubled so that names containing an apostrophe still parse in the
        ' filter. The material and spec names are compared with =, so a * or % in them is an
        ' ordinary character.
        Masdv.RowFilter = "分類コード LIKE '" & Replace(Bcode, "'", "''") _
            & "' AND マスタ表示名 = '" & Replace(MasZaimei, "'", "''") _
            & "' AND 規格 = '" & Replace(MasKikakumei, "'", "''") & "'"
        ' RRR is the match count: 0 gives an error box and leaves unit, price and labour as they
        ' were; more than 1 uses the first row and warns.
        Dim RRR As Integer = Masdv.Count

        Dim TankaR As Integer
        Dim GenryoR As Integer
        ' The loops cast every child of Panel15 and Panel16 to CheckBox and read its Tag as 1 to
        ' 4; the last checked box in control order wins. With nothing checked the value stays 0,
        ' no case below matches and that box is left untouched.
        For Each CK As CheckBox In Panel15.Controls
            If CK.Checked Then
                GenryoR = CK.Tag
            End If
        Next
        For Each CK As CheckBox In Panel16.Controls
            If CK.Checked Then
                TankaR = CK.Tag
            End If
        Next

        Select Case RRR
            Case 0
                MessageBox.Show("該当データがありません" & vbCrLf _
                 & "マスタファイルのエラー",
                 "ERROR", MessageBoxButtons.OK,
                 MessageBoxIcon.Error)

            Case Is > 0
                ZaiInCb15.Text = IIf(IsDBNull(Masdv(0).Item("単位")) _
                                     , Nothing, Masdv(0).Item("単位"))
                ' TankaR 2, for example, copies 単価2; a DBNull cell blanks the box. GenryoR picks
                ' among 工量1 to 工量4 the same way.
                Select Case TankaR
                    Case 1
                        ZaiInTxt16.Text = IIf(IsDBNull(Masdv(0).Item("単価1")) _
                                              , Nothing, Masdv(0).Item("単価1"))
                    Case 2
                        ZaiInTxt16.Text = IIf(IsDBNull(Masdv(0).Item("単価2")) _
                                              , Nothing, Masdv(0).Item("単価2"))
                    Case 3
                        ZaiInTxt16.Text = IIf(IsDBNull(Masdv(0).Item("単価3")) _
                                              , Nothing, Masdv(0).Item("単価3"))
                    Case 4
                        ZaiInTxt16.Text = IIf(IsDBNull(Masdv(0).Item("単価4")) _
                                              , Nothing, Masdv(0).Item("単価4"))

                End Select

                Select Case GenryoR
                    Case 1
                        ZaiInTxt17.Text = IIf(IsDBNull(Masdv(0).Item("工量1")) _
                                              , Nothing, Masdv(0).Item("工量1"))
                    Case 2
                        ZaiInTxt17.Text = IIf(IsDBNull(Masdv(0).Item("工量2")) _
                                              , Nothing, Masdv(0).Item("工量2"))
                    Case 3
                        ZaiInTxt17.Text = IIf(IsDBNull(Masdv(0).Item("工量3")) _
                                              , Nothing, Masdv(0).Item("工量3"))
                    Case 4
                        ZaiInTxt17.Text = IIf(IsDBNull(Masdv(0).Item("工量4")) _
                                              , Nothing, Masdv(0).Item("工量4"))
                End Select

                If RRR > 1 Then
                    MessageBox.Show("抽出された材料が " & RRR _
                                    & " 件あります" & vbCrLf _
                                    & "少なくとも規格の内容を変更してください" _
                                    & vbCrLf _
                                    & "登録される内容は最初に検索された1件のみです",
                                    "重複データ", MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning)
                End If
        End Select
        ' Runs whatever the match count, so the spec box shows the chosen spec even when no row
        ' matched; a spec equal to LoadZairyoMaster.NullStr shows as blank.
        ZaiInCb13.Text = IIf(MasKikakumei = LoadZairyoMaster.NullStr, Nothing, MasKikakumei)

    End Sub

    ''' <summary>
    ''' Filters Masdv on the classification code and the clicked display name and shows the 材料名 of
    ''' the first match in ZaiInCb12. With no match it shows an error and leaves the box unchanged;
    ''' extra matches are ignored without a warning.
    ''' </summary>
    Private Sub ZaiNameSet(ZaiName As String)
        Masdv.RowFilter = "分類コード LIKE '" & Replace(Bcode, "'", "''") _
            & "' AND マスタ表示名 = '" & Replace(ZaiName, "'", "''") & "'"
        Dim TRR As Integer = Masdv.Count
        ''TRRには選択された材料数が保存される

        ''材料名ごとの選択
        Select Case TRR
            Case 0
                MessageBox.Show("該当データがありません" & vbCrLf _
                 & "マスタファイルのエラー",
                 "ERROR", MessageBoxButtons.OK,
                 MessageBoxIcon.Error)
                Exit Sub
                ''選択されなカッタ場合の処理
            Case Is > 0
                ''選択された場合の処理
                ZaiInCb12.Text = IIf(IsDBNull(Masdv(0).Item("材料名")) _
                                     , Nothing, Masdv(0).Item("材料名"))

        End Select
    End Sub

    Private Sub DataGridView3_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick

    End Sub
    ''' <summary>
    ''' Finishes keypad entry. With CheckBox4 unchecked the amount box gets the integer of Calcstr,
    ''' or blank for 0; an empty buffer also counts as 0 because Convert.ToInt32 of a null string
    ''' returns 0. The buffer is cleared before the optional ZaiNewset step, so a False from it
    ''' leaves the grid on the keypad with an empty buffer.
    ''' </summary>
    Private Sub CalcEnter()
        '' 計算式を集輸額に代入し継続入力フラッグのチェック並びに


        If CheckBox4.Checked = False Then '継続入力
            ZaiInTxt14.Text = IIf(Convert.ToInt32(Calcstr) = 0, Nothing, Convert.ToInt32(Calcstr))
        End If
        Calcstr = Nothing

        '' DataGridView3を材料データへ変更
        If CheckBox5.Checked Then '材料ネーム継続入力
            If Not ZaiNewset() Then
                Exit Sub
            End If
            ' After a successful ZaiNewset the amount box is emptied for the next entry.
            ZaiInTxt14.Text = Nothing
        End If

        DataGridView3.DataSource = Kikakudv
        ZaiMasDgvSet = 2

        Kikakudgini()
        ' Column 2 of row 0 is selected only when the spec view has rows, since indexing an empty
        ' grid raises an error.
        If Kikakudv.Count <> 0 Then DataGridView3.CurrentCell = DataGridView3(2, 0)

    End Sub
    ''' <summary>
    ''' Same return to the spec list as CalcEnter, but only when ZaiNewset succeeds. It always
    ''' leaves the amount box blank, clears ZaiInCb18 when CheckBox7 is checked, and moves focus to
    ''' ZaiInCb12.
    ''' </summary>
    Private Sub ZaiNewData()
        If ZaiNewset() Then
            If CheckBox4.Checked = False Then '継続入力
                ZaiInTxt14.Text = IIf(Convert.ToInt32(Calcstr) = 0, Nothing, Convert.ToInt32(Calcstr))
            End If
            Calcstr = Nothing

            If CheckBox7.Checked Then '材料ネーム継続入力
                ZaiInCb18.Text = Nothing
            End If
            ZaiInTxt14.Text = Nothing

            DataGridView3.DataSource = Kikakudv
            ZaiMasDgvSet = 2

            Kikakudgini()
            If Kikakudv.Count <> 0 Then DataGridView3.CurrentCell = DataGridView3(2, 0)
            ZaiInCb12.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Double-click advances one stage: a material opens its specs, and a spec fills the boxes
    ''' through KikakuSet and opens the keypad. Errors go to ErrMsg rather than through L1, so
    ''' Calcstr is not restored here.
    ''' </summary>
    Private Sub DataGridView3_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellDoubleClick
        Try
            If IsDBNull(DataGridView3.CurrentCell.Value) Then Exit Sub
            Dim J7 As String = CStr(DataGridView3.CurrentCell.Value)
            'CurrentCellのValueプロパティの値をstring型に変換する
            Select Case ZaiMasDgvSet
                Case 1
                    '材料の選択

                    MasZaimei = J7
                    ' The spec view is filtered on the same code and display name that KikakuSet
                    ' later uses, so the listed specs belong to the chosen material.
                    Kikakudv.RowFilter = "分類コード LIKE '" & Replace(Bcode, "'", "''") _
                            & "' AND マスタ表示名 = '" & Replace(MasZaimei, "'", "''") & "'"


                    DataGridView3.DataSource = Kikakudv
                    ZaiMasDgvSet = 2

                    Kikakudgini()
                    If Kikakudv.Count <> 0 Then DataGridView3.CurrentCell = DataGridView3(2, 0)
                    Exit Select

                    '規格
                Case 2

                    MasKikakumei = J7
                    KikakuSet()
                    DataGridView3.DataSource = Calcdv
                    ZaiMasDgvSet = 3
                    Calcdgini()
                    ' Cell (0,3) is the 0 key in the keypad layout used by DataGridView3_KeyDown.
                    DataGridView3.CurrentCell = DataGridView3(0, 3)

                    Exit Select


                Case Else
                    Exit Select

            End Select
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try


    End Sub

    Private Sub Button5_Click(sender As Object, e As System.EventArgs) Handles Button5.Click
        BSkey()
    End Sub

    Private Sub DataGridView3_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView3.KeyDown
        With DataGridView3
            ' The handler stays active for the whole routine, including BSkey and the stage
            ' switches, so an error in any of them also reaches L1.
            On Error GoTo L1

            If e.KeyCode = Keys.Back Then
                ' BSkey may change the stage before the Select below runs, but for a Back key the
                ' stage 1 and 2 branches do nothing.
                BSkey()
            End If

            If IsDBNull(DataGridView3.CurrentCell.Value) Then
                Exit Sub
            End If
            Dim J7 As String = CStr(DataGridView3.CurrentCell.Value)
            'CurrentCellのValueプロパティの値をstring型に変換する

            Select Case ZaiMasDgvSet
                Case 1
                    If e.KeyCode = Keys.Enter Then

                        '材料の選択

                        MasZaimei = J7
                        Kikakudv.RowFilter = "分類コード LIKE '" & Replace(Bcode, "'", "''") _
                            & "' AND マスタ表示名 = '" & Replace(J7, "'", "''") & "'"


                        DataGridView3.DataSource = Kikakudv
                        ZaiMasDgvSet = 2

                        Kikakudgini()
                        If Kikakudv.Count <> 0 Then DataGridView3.CurrentCell = DataGridView3(2, 0)
                        ' Here ZaiInCb12 gets the grid text itself, while a single click fills it
                        ' from the master's 材料名 column.
                        ZaiInCb12.Text = J7

                    End If

                    '規格
                Case 2

                    ' Enter on a spec switches to the keypad before KikakuSet runs, the reverse of
                    ' the double-click order. J7 was read from the spec grid before the switch, so
                    ' the lookup still uses the chosen spec.
                    If e.KeyCode = Keys.Enter Then

                        DataGridView3.DataSource = Calcdv
                        ZaiMasDgvSet = 3
                        Calcdgini()
                        DataGridView3.CurrentCell = DataGridView3(0, 3)
                        ZaiInCb13.Text = J7
                        MasKikakumei = J7
                        KikakuSet()
                    End If

                Case 3
                    ' Number pad keys move the highlight to the matching keypad cell and append
                    ' the digit. Rows 0 to 2 hold 7-9, 4-6 and 1-3 in columns 0 to 2, row 3 holds
                    ' 0 in column 0 and ENTER in column 3, and Delete and Home land on column 3
                    ' rows 0 and 1.
                    Select Case e.KeyCode
                        Case Keys.NumPad1
                            .CurrentCell = .Item(0, 2)
                            Calcstr += ("1")
                        Case Keys.NumPad2
                            .CurrentCell = .Item(1, 2)
                            Calcstr += ("2")
                        Case Keys.NumPad3
                            .CurrentCell = .Item(2, 2)
                            Calcstr += ("3")
                        Case Keys.NumPad4
                            .CurrentCell = .Item(0, 1)
                            Calcstr += ("4")
                        Case Keys.NumPad5
                            .CurrentCell = .Item(1, 1)

                            Calcstr += ("5")
                        Case Keys.NumPad6
                            .CurrentCell = .Item(2, 1)
                            Calcstr += ("6")
                        Case Keys.NumPad7
                            .CurrentCell = .Item(0, 0)
                            Calcstr += ("7")
                        Case Keys.NumPad8
                            .CurrentCell = .Item(1, 0)

                            Calcstr += ("8")
                        Case Keys.NumPad9
                            .CurrentCell = .Item(2, 0)
                            Calcstr += ("9")
                        Case Keys.NumPad0
                            .CurrentCell = .Item(0, 3)
                            Calcstr += ("0")
                        Case Keys.Return
                            .CurrentCell = .Item(3, 3)

                            ' Return leaves before the box refresh below, because CalcEnter has
                            ' already cleared Calcstr and changed the grid.
                            CalcEnter()
                            '' 計算式を集輸額に代入し継続入力フラッグのチェック並びに
                            '' DataGridView3を材料データへ変更
                            Exit Sub

                        Case Keys.Delete
                            .CurrentCell = .Item(3, 0)
                            If Len(Calcstr) > 1 Then Calcstr = Calcstr.Substring(0, Calcstr.Length - 1) Else Calcstr = Nothing
                            ' Unlike the DEL cell click, an emptied buffer shows 0 here, since
                            ' Convert.ToInt32 of a null string returns 0.
                            ZaiInTxt14.Text = CStr(Convert.ToInt32(Calcstr))
                        Case Keys.Home
                            .CurrentCell = .Item(3, 1)
                            Calcstr = Nothing
                    End Select
                    ' Runs for every key in stage 3, including keys not listed, so the box always
                    ' shows the buffer as an integer, 0 when empty. A buffer that overflows or is
                    ' not an integer raises an error that L1 handles.
                    ZaiInTxt14.Text = CStr(Convert.ToInt32(Calcstr))

                Case Else
                    Exit Select

            End Select
        End With
L1:
        If Err.Number <> 0 AndAlso ZaiMasDgvSet = 3 Then
            Calcstr = If(ZaiInTxt14.Text = "", Nothing, ZaiInTxt14.Text)
            MsgBox(Err.Description)
        End If
    End Sub

    ''' <summary>
    ''' Steps back one stage. From the keypad it returns to the spec list and clears spec, amount,
    ''' unit, price and labour while keeping the material name. From the spec list it calls Zaiset
    ''' and also clears the material name. From the material list it moves focus to ZaiInCB11. Any
    ''' other stage value does nothing.
    ''' </summary>
    Private Sub BSkey()
        Select Case ZaiMasDgvSet


            Case 1


                ZaiInCB11.Focus()

            Case 2


                Zaiset()
                ' Zaidv's count guards the cell selection, so an empty list leaves the current
                ' cell alone.
                If Zaidv.Count <> 0 Then DataGridView3.CurrentCell = DataGridView3(1, 0)
                ZaiInCb12.Text = Nothing
                '材料
                ZaiInCb13.Text = Nothing
                '規格
                ZaiInTxt14.Text = Nothing
                '工量Box
                ZaiInCb15.Text = Nothing
                '単位
                ZaiInTxt16.Text = Nothing
                '単価Box
                ZaiInTxt17.Text = Nothing
                '集輸額Box

                If CheckBox7.Checked Then '材料ネーム継続入力
                    ZaiInCb18.Text = Nothing
                End If

            Case 3


                DataGridView3.DataSource = Kikakudv
                ZaiMasDgvSet = 2
                Calcstr = Nothing
                Kikakudgini()
                If Kikakudv.Count <> 0 Then DataGridView3.CurrentCell = DataGridView3(2, 0)
                ZaiInCb13.Text = Nothing
                '材料
                ZaiInTxt14.Text = Nothing
                '工量Box
                ZaiInCb15.Text = Nothing
                '単位
                ZaiInTxt16.Text = Nothing
                '単価Box
                ZaiInTxt17.Text = Nothing
                '集輸額Box
                If CheckBox7.Checked Then '材料ネーム継続入力
                    ZaiInCb18.Text = Nothing
                End If

                Exit Select


        End Select

    End Sub

    Private Sub DataGridView3_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DataGridView3.MouseDown
        ' A right click anywhere on the grid acts as Backspace.
        If e.Button = MouseButtons.Right Then
            BSkey()
        End If

    End Sub

    ''' <summary>
    ''' Unchecking CheckBox2 hides Panel11; checking it leaves Panel11 as it is.
    ''' </summary>
    Private Sub InChk()
        If CheckBox2.Checked Then
            If CheckBox5.Checked Then '材料ネーム継続入力
            End If

        Else
            Panel11.Visible = False
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox2.CheckedChanged
        InChk()
    End Sub


    Private Sub CheckBox5_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then
        End If
    End Sub

    ''' <summary>
    ''' Shows the whole Masdv view with headers. ZaiMasDgvSet is not changed, so clicks on this view
    ''' are still handled by the current stage; the next KikakuSet or ZaiNameSet filters Masdv
    ''' again.
    ''' </summary>
    Private Sub Button15_Click_1(sender As System.Object, e As System.EventArgs) Handles Button15.Click '材料表示
        With DataGridView3
            .ColumnHeadersVisible = True
            .RowHeadersVisible = True
            .Columns(0).Visible = True
            .Columns(1).Visible = True

            ''表示用
            Masdv.RowFilter = Nothing
            .DataSource = Masdv

        End With
    End Sub

    Private Sub Button17_Click_1(sender As System.Object, e As System.EventArgs) Handles Button17.Click   '規格表示
        With DataGridView3
            .ColumnHeadersVisible = True
            .RowHeadersVisible = True
            .Columns(0).Visible = True
            .Columns(1).Visible = True

            ''表示用
            Kikakudv.RowFilter = Nothing
            .DataSource = Kikakudv

        End With
    End Sub

    ''' <summary>
    ''' Opens the keypad directly without choosing a material or spec; the unit, price and labour
    ''' boxes keep whatever they held.
    ''' </summary>
    Private Sub Button12_Click_1(sender As System.Object, e As System.EventArgs) Handles Button12.Click    '計算式表示

        DataGridView3.DataSource = Calcdv
        ZaiMasDgvSet = 3
        Calcdgini()
        DataGridView3.CurrentCell = DataGridView3(0, 3)
    End Sub

    Private Sub Button16_Click_1(sender As System.Object, e As System.EventArgs) Handles Button16.Click 'データセット表示
        With DataGridView3
            .ColumnHeadersVisible = True
            .RowHeadersVisible = True
            .Columns(0).Visible = True
            .Columns(1).Visible = True

            ''表示用
            Zaidv.RowFilter = Nothing
            .DataSource = Zaidv

        End With
    End Sub

    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click

    End Sub

    Private Sub マスタファイルを開くToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles マスタファイルを開くToolStripMenuItem.Click
        ' The saved path is read from the INI file and shown before the dialog. A new file is
        ' taken only when MasterFileChkFlg is true after masload_f closes.
        With OpenFileDialog1
            Dim R As DialogResult
            Try
                MasFileName = INI.ReadINI("ZaiMaster", "MasFileName", "")
                If MasFileName <> "" Then
                    Label52.ForeColor = Color.Black
                    Label52.Text = MasFileName
                End If


                .Title = "マスタファイルを指定してください"
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .Filter = "Excelファイル (*.xls;*.xlsx)|*.xls;*.xlsx"
                .FilterIndex = 1

                .InitialDirectory = My.Application.Info.DirectoryPath
                .FileName = ""
                R = .ShowDialog()


                If R = Windows.Forms.DialogResult.OK Then
                    ' MasterFileName is set before masload_f is shown, and MasterFileChkFlg, read
                    ' after it closes, decides whether the file is taken.
                    MasterFileName = .FileName

                    masload_f.StartPosition = FormStartPosition.CenterParent
                    masload_f.ShowDialog()
                    masload_f.Dispose()
                    If MasterFileChkFlg Then

                        ' Only an accepted file is written to the INI file. LoadZaimaster runs
                        ' before ZaimasLoad.
                        INI.WriteINI("ZaiMaster", "MasFileName", .FileName)
                        MasFileName = .FileName
                        CheckBox2.Enabled = True


                        LoadZaimaster()
                        ZaimasLoad()
                    Else
                        ' On rejection MasFileName goes back to the value saved in the INI file.
                        MasFileName = INI.ReadINI("ZaiMaster", "MasFileName", "")
                        MsgBox("指定したファイルは読み込めません" & vbCrLf & _
                               "もう一度指定してください")
                    End If
                End If
                .Dispose()

            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Opens the saved master with the system's file association. An empty or missing path gives a
    ''' message; every exception, including the Win32Exception raised when no program is associated,
    ''' is caught and ignored.
    ''' </summary>
    Private Sub マスタファイルをエクセルで開くToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles マスタファイルをエクセルで開くToolStripMenuItem.Click
        Dim fileName As String = INI.ReadINI("ZaiMaster", "MasFileName", "")

        Try
            If fileName = "" Then
                MsgBox("マスタファイルが指定されていません")
                Exit Sub
            End If
            If FileExist(fileName) = False Then
                MsgBox("指定されたマスタファイルがありません" & vbCrLf &
                       "ファイル名： " & fileName & vbCrLf &
                       "メインメニュウ⇒設定⇒材料マスタで再度設定してください")
                Exit Sub
            End If

            Dim myApp As New System.Diagnostics.Process()
            myApp.StartInfo.FileName = fileName
            File.XdgOpenSet(myApp.StartInfo)
            myApp.Start()

        Catch ex As System.ComponentModel.Win32Exception

        Catch ex As Exception

        End Try
    End Sub

    Private Sub マスタファイルリロードToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles マスタファイルリロードToolStripMenuItem.Click
        ' A master file still open elsewhere is refused before anything is reloaded.
        If CheckFileUsing(MasterFileName) Then
            MessageBox.Show(MasterFileName & vbCrLf & " ファイルは使用中です。先にファイルを閉じてください")
            Exit Sub
        End If


        Try
            MasFileName = INI.ReadINI("ZaiMaster", "MasFileName", "")
            ' ReloadMasChk defaults to true when absent. When true the file is checked again
            ' through masload_f and reloaded in full; when false only ZaimasLoad runs, without the
            ' check or LoadZaimaster.
            If CBool(INI.ReadINI("ZaiMaster", "ReloadMasChk", CBool(True))) = True Then
                MasterFileName = MasFileName

                masload_f.StartPosition = FormStartPosition.CenterParent
                masload_f.ShowDialog()
                masload_f.Dispose()

                If MasterFileChkFlg Then

                    LoadZaimaster()
                    ZaimasLoad()
                Else
                    MsgBox("材料マスタファイルに問題があります" & vbCrLf & _
                           "リロードできません")

                End If

            Else
                ZaimasLoad()
            End If


        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try

    End Sub

    Private Sub CheckBox17_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox17.CheckStateChanged
        ' Checked sets Ccnt to 5 and unchecked to 6; the box shows the number and ZaimasLoad runs
        ' again with it.
        If CheckBox17.CheckState = CheckState.Checked Then
            CheckBox17.Text = 5
            Ccnt = 5
            ZaimasLoad()
        Else
            CheckBox17.Text = 6
            Ccnt = 6
            ZaimasLoad()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the price check boxes in Panel16 to a single choice by unchecking the others.
    ''' Unchecking fires this handler again, but it does nothing because that box is no longer
    ''' checked, so there is no loop.
    ''' </summary>
    Private Sub CheckBox31_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox32.CheckedChanged, CheckBox31.CheckedChanged, CheckBox33.CheckedChanged, CheckBox34.CheckedChanged
        Dim clik As CheckBox = CType(sender, CheckBox)
        If clik.Checked Then
            For Each ck As CheckBox In Panel16.Controls
                If ck.Name <> clik.Name Then
                    ck.Checked = False
                End If
            Next

        End If
    End Sub

    Private Sub ToolStripLabel2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripLabel2.Click
        HelpShow(1230, "")
    End Sub

    Private Sub ToolStripLabel3_Click(sender As Object, e As EventArgs) Handles ToolStripLabel3.Click
        FilePath.StartPosition = FormStartPosition.CenterParent
        FilePath.ShowDialog()
        FilePath.Dispose()
    End Sub

    Private Sub DataGridView1_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView1.DragEnter
        ' Only file drops are accepted, shown with the copy cursor.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' 材料マスタ(.xls/.xlsx)をグリッドにドロップすると、マスタファイルを選択と同じく masload_f で確認して
    ''' 読み込む。UtiwakeDragChk が真なら先に確かめる(既定はいいえ)。読めないファイルなら前のマスタに戻す。
    ''' </summary>
    Private Sub DataGridView1_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView1.DragDrop
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
        ' Only the first dropped file is considered.
        Dim filename() As String = e.Data.GetData(DataFormats.FileDrop, False)
        If MyPathfromExt(filename(0)) <> ".xls" And MyPathfromExt(filename(0)) <> ".xlsx" Then Exit Sub
        ' Compared as exact path strings.
        If MasterFileName = filename(0) Then
            MsgBox(filename(0) & vbCrLf & "このファイルは現在開いているファイルと同じです" & vbCrLf & "処理を中止します")
            Exit Sub
        End If
        If UtiwakeDragChk AndAlso MessageBox.Show("マスタファイルを読み込みますか？", "確認", MessageBoxButtons.YesNo,
                                                  MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
            Exit Sub
        End If
        ' The previous name and flag are kept so that a rejected file can be undone.
        Dim OldName As String = MasterFileName
        Dim OldFlg As Boolean = MasterFileChkFlg
        Try
            MasterFileName = filename(0)
            masload_f.StartPosition = FormStartPosition.CenterParent
            masload_f.ShowDialog()
            masload_f.Dispose()
            If MasterFileChkFlg Then
                INI.WriteINI("ZaiMaster", "MasFileName", filename(0))
                MasFileName = filename(0)
                CheckBox2.Enabled = True
                ' Besides the steps the menu path takes, a drop also enables Button19 and resets
                ' Label52's color.
                Button19.Enabled = True
                Label52.ForeColor = Color.Black
                LoadZaimaster()
                ZaimasLoad()
            Else
                MasterFileName = OldName
                MasterFileChkFlg = OldFlg
                MsgBox("指定したファイルは読み込めません" & vbCrLf & "もう一度指定してください")
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Entering any of the three amount boxes selects all their text, so typing replaces the old
    ''' value.
    ''' </summary>
    Private Sub ZaiInTxt14_Enter(sender As System.Object, e As System.EventArgs) Handles ZaiInTxt17.Enter, ZaiInTxt16.Enter, ZaiInTxt14.Enter
        Dim tb As TextBox = DirectCast(sender, TextBox)
        tb.SelectAll()
    End Sub

    Private Sub ZaiInTxt14_Validated(sender As Object, e As System.EventArgs) Handles ZaiInTxt14.Validated
        ' After a manual edit passes validation, the keypad buffer becomes the typed text, so
        ' later keypad digits append to it: typing 12 and then pressing 3 gives 123.
        Calcstr = ZaiInTxt14.Text
    End Sub


    Private Sub ZaiInTxt14_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ZaiInTxt14.Validating
        ' Empty text passes, and anything IsNumeric rejects keeps focus in the box. IsNumeric also
        ' accepts text such as 1.5, which Convert.ToInt32 in the keypad handlers cannot parse, so
        ' the next digit ends in their L1 error message.
        If ZaiInTxt14.Text <> Nothing AndAlso IsNumeric(ZaiInTxt14.Text) = False Then
            MsgBox("数値を入力してください")
            e.Cancel = True
            ZaiInTxt14.Focus()
            ZaiInTxt14.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' Any change to the totals, or any row added to either grid, marks the form as edited through
    ''' Editflg.
    ''' </summary>
    Private Sub Label_SumGen_TextChanged(sender As System.Object, e As System.EventArgs) Handles Label_SumGen.TextChanged
        Editflg = True
    End Sub

    Private Sub Label_SumTei_TextChanged(sender As System.Object, e As System.EventArgs) Handles Label_SumTei.TextChanged
        Editflg = True
    End Sub

    Private Sub DataGridView1_RowsAdded(sender As System.Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        Editflg = True
    End Sub

    Private Sub DataGridView2_RowsAdded(sender As System.Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView2.RowsAdded
        Editflg = True
    End Sub


End Class
