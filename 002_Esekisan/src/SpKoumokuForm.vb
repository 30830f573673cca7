''' <summary>
''' A dialog for up to five user-named extra items, each with a checkbox that enables an amount box
''' (TextBox11–15 paired with name boxes TextBox1–5). It computes two amounts by passing Label5 and
''' Label6 to sekisan.Kake with the percentages from NumericUpDown1 and NumericUpDown2 and the Keta
''' setting, showing the results in Label7 and Label8. Those results can be dragged into checked
''' amount boxes. ComboBox1 picks one amount box to receive TextBox16 minus Label6 and the other
''' four boxes. Load reads the settings from the INI section "SpKoumokuForm" and OK writes them
''' back. KidouFlg stays False until Shown, so control events raised while Load fills the controls
''' do not recalculate.
''' </summary>
Public Class SpKoumokuForm
    ''' <summary>
    ''' Copied from the Tag of the checked radio button and passed as the third argument to
    ''' sekisan.Kake in Calc1 and Calc2; stays 0 if neither radio button is checked at load.
    ''' </summary>
    Dim Keta As Integer
    ''' <summary>
    ''' False from the start of Load until Shown; the ValueChanged and radio handlers exit while it
    ''' is False.
    ''' </summary>
    Dim KidouFlg As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Each checked item needs a nonzero amount. CLng accepts the "#,##0" text written by
            ' Validating, but throws on an empty box; the Catch then reports the error and the
            ' settings are not saved, so an empty box also stops OK.
            If CheckBox1.Checked AndAlso CLng(TextBox11.Text) = 0 Then
                MsgBox(TextBox1.Text & "に金額を入れてください")
                Exit Sub
            End If
            If CheckBox2.Checked AndAlso CLng(TextBox12.Text) = 0 Then
                MsgBox(TextBox2.Text & "に金額を入れてください")
                Exit Sub
            End If
            If CheckBox3.Checked AndAlso CLng(TextBox13.Text) = 0 Then
                MsgBox(TextBox3.Text & "に金額を入れてください")
                Exit Sub
            End If
            If CheckBox4.Checked AndAlso CLng(TextBox14.Text) = 0 Then
                MsgBox(TextBox4.Text & "に金額を入れてください")
                Exit Sub
            End If
            If CheckBox5.Checked AndAlso CLng(TextBox15.Text) = 0 Then
                MsgBox(TextBox5.Text & "に金額を入れてください")
                Exit Sub
            End If

            ' For a form shown with ShowDialog, setting DialogResult ends the dialog only after
            ' this handler returns, so the INI writes below still run first.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            ' Booleans are stored as "True"/"False" through CStr, which CBool in Load turns back
            ' into Boolean values.
            INI.WriteINI("SpKoumokuForm", "Chk1", CStr(CheckBox1.Checked))
            INI.WriteINI("SpKoumokuForm", "Chk2", CStr(CheckBox2.Checked))
            INI.WriteINI("SpKoumokuForm", "Chk3", CStr(CheckBox3.Checked))
            INI.WriteINI("SpKoumokuForm", "Chk4", CStr(CheckBox4.Checked))
            INI.WriteINI("SpKoumokuForm", "Chk5", CStr(CheckBox5.Checked))

            INI.WriteINI("SpKoumokuForm", "Txt1", TextBox1.Text)
            INI.WriteINI("SpKoumokuForm", "Txt2", TextBox2.Text)
            INI.WriteINI("SpKoumokuForm", "Txt3", TextBox3.Text)
            INI.WriteINI("SpKoumokuForm", "Txt4", TextBox4.Text)
            INI.WriteINI("SpKoumokuForm", "Txt5", TextBox5.Text)

            ' Only RadioButton1 is stored; Load restores RadioButton1 from this key and reads Keta
            ' from whichever button ends up checked.
            INI.WriteINI("SpKoumokuForm", "Rbtn", CStr(RadioButton1.Checked))
            INI.WriteINI("SpKoumokuForm", "kake1", CStr(NumericUpDown1.Value))
            INI.WriteINI("SpKoumokuForm", "kake2", CStr(NumericUpDown2.Value))

            Me.Close()

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Writes nothing to the INI, so changes made since Load are not persisted.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shared by all five checkboxes; the checkbox Tag (1–5) selects the item. Checking makes the
    ''' paired amount box a drop target and tints it; unchecking undoes both.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged, CheckBox5.CheckedChanged, CheckBox4.CheckedChanged, CheckBox3.CheckedChanged, CheckBox2.CheckedChanged

        Dim cbx As CheckBox
        cbx = sender

        Dim tbox As TextBox
        If cbx.Checked = False Then
            Select Case cbx.Tag
                Case 1
                    TextBox11.AllowDrop = False
                    TextBox11.BackColor = SystemColors.Window
                Case 2
                    TextBox12.AllowDrop = False
                    TextBox12.BackColor = SystemColors.Window
                Case 3
                    TextBox13.AllowDrop = False
                    TextBox13.BackColor = SystemColors.Window
                Case 4
                    TextBox14.AllowDrop = False
                    TextBox14.BackColor = SystemColors.Window
                Case 5
                    TextBox15.AllowDrop = False
                    TextBox15.BackColor = SystemColors.Window
            End Select

        Else
            Select Case cbx.Tag
                Case 1
                    tbox = TextBox1
                    TextBox11.AllowDrop = True
                    TextBox11.BackColor = Color.PaleTurquoise
                Case 2
                    tbox = TextBox2
                    TextBox12.AllowDrop = True
                    TextBox12.BackColor = Color.PaleTurquoise
                Case 3
                    tbox = TextBox3
                    TextBox13.AllowDrop = True
                    TextBox13.BackColor = Color.PaleTurquoise
                Case 4
                    tbox = TextBox4
                    TextBox14.AllowDrop = True
                    TextBox14.BackColor = Color.PaleTurquoise
                ' Case Else covers Tag 5 and any other value, so tbox is always assigned before
                ' the empty-name test.
                Case Else
                    tbox = TextBox5
                    TextBox15.AllowDrop = True
                    TextBox15.BackColor = Color.PaleTurquoise
            End Select

            ' An item cannot be enabled without a name. Setting Checked back to False raises this
            ' handler again through the first branch, which resets the AllowDrop and colour just
            ' set above.
            If tbox.Text = "" Then
                MsgBox("先に項目名を入れてください")
                cbx.Checked = False
                Exit Sub
            End If
        End If
    End Sub

    Private Sub SpKoumokuForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Keeps the ValueChanged handlers from running Calc1/Calc2 while the controls are
            ' being filled below.
            KidouFlg = False

            ' Names are loaded before the checkboxes, because setting Checked runs CheckedChanged,
            ' which rejects a checked item whose name box is still empty.
            TextBox1.Text = INI.ReadINI("SpKoumokuForm", "Txt1", "")
            TextBox2.Text = INI.ReadINI("SpKoumokuForm", "Txt2", "")
            TextBox3.Text = INI.ReadINI("SpKoumokuForm", "Txt3", "")
            TextBox4.Text = INI.ReadINI("SpKoumokuForm", "Txt4", "")
            TextBox5.Text = INI.ReadINI("SpKoumokuForm", "Txt5", "")

            ' A missing key yields the default False. If a stored name is empty, the prompt
            ' appears during Load and the box is unchecked.
            CheckBox1.Checked = CBool(INI.ReadINI("SpKoumokuForm", "Chk1", False))
            CheckBox2.Checked = CBool(INI.ReadINI("SpKoumokuForm", "Chk2", False))
            CheckBox3.Checked = CBool(INI.ReadINI("SpKoumokuForm", "Chk3", False))
            CheckBox4.Checked = CBool(INI.ReadINI("SpKoumokuForm", "Chk4", False))
            CheckBox5.Checked = CBool(INI.ReadINI("SpKoumokuForm", "Chk5", False))

            RadioButton1.Checked = CBool(INI.ReadINI("SpKoumokuForm", "Rbtn", False))

            ' Defaults are 15 and 3 percent. A stored value outside the control's Minimum–Maximum
            ' makes the Value setter throw, and the Catch then skips the rest of Load.
            NumericUpDown1.Value = CDec(INI.ReadINI("SpKoumokuForm", "kake1", 15))
            NumericUpDown2.Value = CDec(INI.ReadINI("SpKoumokuForm", "kake2", 3))

            If RadioButton1.Checked Then Keta = CInt(RadioButton1.Tag)
            If RadioButton2.Checked Then Keta = CInt(RadioButton2.Tag)

            ' Called explicitly because KidouFlg suppressed the ValueChanged recalculation above.
            Calc1()
            Calc2()

            ' "0" matches no Case in the remainder handlers, so no amount box is overwritten until
            ' the user picks 1–5.
            ComboBox1.Text = 0

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Entering an amount box selects its text so typing replaces the whole number.
    ''' </summary>
    Private Sub TextBox11_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.Enter, TextBox15.Enter, TextBox14.Enter, TextBox12.Enter, TextBox11.Enter, TextBox16.Enter
        Dim tbox As TextBox
        tbox = sender
        tbox.SelectAll()
    End Sub
    ''' <summary>
    ''' Repeats the selection on mouse press, because a click would otherwise place the caret and
    ''' drop the selection made on Enter.
    ''' </summary>
    Private Sub TextBox11_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox16.MouseDown, TextBox13.MouseDown, TextBox15.MouseDown, TextBox14.MouseDown, TextBox12.MouseDown, TextBox11.MouseDown
        Dim tbox As TextBox
        tbox = sender
        tbox.SelectAll()
    End Sub


    Private Sub TextBox11_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox16.KeyPress, TextBox15.KeyPress, TextBox14.KeyPress, TextBox13.KeyPress, TextBox12.KeyPress, TextBox11.KeyPress
    End Sub


    ''' <summary>
    ''' Empty text is allowed. Non-numeric text cancels the focus change and clears the box. Numeric
    ''' text is rounded by CLng and reformatted, e.g. "1234567" becomes "1,234,567" and "1234.6"
    ''' becomes "1,235".
    ''' </summary>
    Private Sub TextBox11_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox16.Validating, TextBox13.Validating, TextBox15.Validating, TextBox14.Validating, TextBox12.Validating, TextBox11.Validating
        Dim tbox As TextBox
        tbox = sender
        If tbox.Text <> "" Then
            If Not IsNumeric(tbox.Text) Then
                e.Cancel = True
                MsgBox("数値を入力してください")
                tbox.Text = ""
                Exit Sub
            End If

            Dim v As Long = CLng(tbox.Text)
            tbox.Text = v.ToString("#,##0")


        End If
    End Sub


    ''' <summary>
    ''' Recalculates Label7 only after Shown; changes made during Load are ignored here.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        Try
            If KidouFlg = False Then Exit Sub
            Calc1()

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)

        End Try

    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        Try
            If KidouFlg = False Then Exit Sub

            Calc2()

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Both radio buttons raise this event on a switch. The one being unchecked exits early, so
    ''' Keta is updated and recalculated once, from the newly checked button.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged

        Try
            If KidouFlg = False Then Exit Sub
            Dim rb As RadioButton

            rb = sender

            If rb.Checked = False Then Exit Sub

            Keta = CInt(rb.Tag)
            Calc1()
            Calc2()

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)

        End Try
    End Sub

    Private Sub SpKoumokuForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        KidouFlg = True
    End Sub

    ''' <summary>
    ''' Leaves Label7 unchanged when Label5 is non-numeric or zero. The percentage is divided by
    ''' 100, e.g. 15 becomes 0.15, and passed as a Single.
    ''' </summary>
    Private Sub Calc1()
        Try
            If IsNumeric(Label5.Text) = False Then Exit Sub
            If CInt(Label5.Text) = 0 Then Exit Sub

            Label7.Text = sekisan.Kake(CInt(Label5.Text), CSng(NumericUpDown1.Value / 100), Keta).ToString("#,##0")

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Same as Calc1 but uses Label6, NumericUpDown2 and Label8.
    ''' </summary>
    Private Sub Calc2()
        Try
            If IsNumeric(Label6.Text) = False Then Exit Sub
            If CInt(Label6.Text) = 0 Then Exit Sub

            Label8.Text = sekisan.Kake(CInt(Label6.Text), CSng(NumericUpDown2.Value / 100), Keta).ToString("#,##0")

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Tags 1–5 copy Label7 into amount box 1–5 and tags 6–10 copy Label8 into amount box 1–5; a
    ''' copy happens only when that item's checkbox is checked.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Select Case CType(sender, Button).Tag
                Case 1
                    If CheckBox1.Checked = True Then
                        TextBox11.Text = Label7.Text
                    End If
                Case 2
                    If CheckBox2.Checked Then
                        TextBox12.Text = Label7.Text
                    End If

                Case 3
                    If CheckBox3.Checked Then
                        TextBox13.Text = Label7.Text
                    End If

                Case 4
                    If CheckBox4.Checked Then
                        TextBox14.Text = Label7.Text
                    End If

                Case 5
                    If CheckBox5.Checked Then
                        TextBox15.Text = Label7.Text
                    End If

                Case 6
                    If CheckBox1.Checked Then
                        TextBox11.Text = Label8.Text
                    End If
                Case 7
                    If CheckBox2.Checked Then
                        TextBox12.Text = Label8.Text
                    End If

                Case 8
                    If CheckBox3.Checked Then
                        TextBox13.Text = Label8.Text
                    End If

                Case 9
                    If CheckBox4.Checked Then
                        TextBox14.Text = Label8.Text
                    End If

                Case 10
                    If CheckBox5.Checked Then
                        TextBox15.Text = Label8.Text
                    End If
            End Select

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' A left-button press on Label7 or Label8 starts a drag carrying the label's already formatted
    ''' text.
    ''' </summary>
    Private Sub Label7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label7.MouseDown, Label8.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim l As Label = CType(sender, Label)
                Dim DraggedLabel10 As String = l.Text

                '文字列のドラッグアンドドロップを開始する

                l.DoDragDrop(DraggedLabel10, DragDropEffects.All)
            End If
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Accepts only string data. Whether the box is a drop target at all depends on AllowDrop,
    ''' which CheckedChanged sets only for checked items.
    ''' </summary>
    Private Sub TextBox11_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox14.DragEnter, TextBox13.DragEnter, TextBox12.DragEnter, TextBox11.DragEnter, TextBox15.DragEnter
        If e.Data.GetDataPresent(GetType(System.String)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    ''' <summary>
    ''' The dropped string replaces the box's text as is, e.g. "30,000" from Label7 or Label8.
    ''' </summary>
    Private Sub TextBox11_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TextBox15.DragDrop, TextBox14.DragDrop, TextBox13.DragDrop, TextBox12.DragDrop, TextBox11.DragDrop

        Dim tbox As TextBox

        tbox = sender

        If e.Data.GetDataPresent(GetType(System.String)) Then
            Dim tbx As TextBox = CType(sender, TextBox)
            Dim DraggedLabel10 As String = (CStr(e.Data.GetData(GetType(System.String))))
            tbox.Text = DraggedLabel10
        End If
    End Sub

    ''' <summary>
    ''' Turns Enter into Tab, so Enter moves focus to the next control, and leaving an amount box
    ''' runs its Validating formatting.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal iKeyData As System.Windows.Forms.Keys) As Boolean
        Select Case iKeyData
            Case Keys.Enter
                iKeyData = Keys.Tab
        End Select
        Return MyBase.ProcessDialogKey(iKeyData)
    End Function

    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged

    End Sub

    ''' <summary>
    ''' ComboBox1 (1–5) picks the amount box that gets TextBox16 minus Label6 and the other four
    ''' boxes. For example, with choice 1, TextBox16 1,000,000, Label6 30,000 and boxes 2–5 holding
    ''' 100,000, 50,000, 0 and 0, TextBox11 becomes "820,000". Any empty operand makes CLng throw,
    ''' so the error is reported and the target box is left unchanged.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try


            ' The combo text is compared with integer Case values, so "1" matches Case 1 and "0"
            ' matches nothing.
            Select Case ComboBox1.Text
                Case 1
                    TextBox11.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox12.Text) + CLng(TextBox13.Text) + CLng(TextBox14.Text) + CLng(TextBox15.Text))).ToString("#,##0")
                Case 2
                    TextBox12.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox11.Text) + CLng(TextBox13.Text) + CLng(TextBox14.Text) + CLng(TextBox15.Text))).ToString("#,##0")
                Case 3
                    TextBox13.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox11.Text) + CLng(TextBox12.Text) + CLng(TextBox14.Text) + CLng(TextBox15.Text))).ToString("#,##0")
                Case 4
                    TextBox14.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox11.Text) + CLng(TextBox12.Text) + CLng(TextBox13.Text) + CLng(TextBox15.Text))).ToString("#,##0")
                Case 5
                    TextBox15.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox11.Text) + CLng(TextBox12.Text) + CLng(TextBox13.Text) + CLng(TextBox14.Text))).ToString("#,##0")
            End Select

        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the same remainder calculation when TextBox16 loses focus after passing Validating,
    ''' so a new total refreshes the chosen box.
    ''' </summary>
    Private Sub TextBox16_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox16.Validated
        Try
            Select Case ComboBox1.Text
                Case 1
                    TextBox11.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox12.Text) + CLng(TextBox13.Text) + CLng(TextBox14.Text) + CLng(TextBox15.Text))).ToString("#,##0")
                Case 2
                    TextBox12.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox11.Text) + CLng(TextBox13.Text) + CLng(TextBox14.Text) + CLng(TextBox15.Text))).ToString("#,##0")
                Case 3
                    TextBox13.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox11.Text) + CLng(TextBox12.Text) + CLng(TextBox14.Text) + CLng(TextBox15.Text))).ToString("#,##0")
                Case 4
                    TextBox14.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox11.Text) + CLng(TextBox12.Text) + CLng(TextBox13.Text) + CLng(TextBox15.Text))).ToString("#,##0")
                Case 5
                    TextBox15.Text = (CLng(TextBox16.Text) - (CLng(Label6.Text) + CLng(TextBox11.Text) + CLng(TextBox12.Text) + CLng(TextBox13.Text) + CLng(TextBox14.Text))).ToString("#,##0")
            End Select
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub SpKoumokuForm_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

    End Sub

    ''' <summary>
    ''' Nothing is saved on close; settings reach the INI only through OK_Button_Click.
    ''' </summary>
    Private Sub SpKoumokuForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub SpKoumokuForm_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave

    End Sub
End Class
