''' <summary>
''' Lets the user arrange the company block of a printed estimate and choose print fonts, using
''' labels in Panel1 as the preview. Load fills the labels from the company keys of the office INI,
''' then places them, the picture and their fonts from the PrintSetting keys. Drags and the nudge
''' buttons move items in snapped steps, and Button2 writes the result back. The shared
''' sekisan.IniFileName is pointed at the office file around those INI calls and then restored to
''' the default file. Fonts for the other printed parts live in My.Settings, are changed through
''' FontChg and are saved when the form closes.
''' </summary>
Public Class PrintSet_f
    ''' <summary>
    ''' x and y hold the cursor position inside the control at the last left press, so a drag keeps
    ''' that grab point under the cursor. s is the dead zone, taken once as sekisan.Mcp(1), that the
    ''' cursor must leave before TextboxSet moves anything.
    ''' </summary>
    Private x, y As Integer, s As Integer = sekisan.Mcp(1)
    ''' <summary>
    ''' Natural pixel size of the loaded image, recorded by Picsizeset. TrackBar1_Scroll scales the
    ''' box from these values, so they must be set before the track bar can be used.
    ''' </summary>
    Private PicWidth As Integer
    Private PicHeight As Integer
    ''' <summary>
    ''' Control last pressed in the preview: one of the eleven company labels or PictureBox1.
    ''' Button1 edits its font, and it is Nothing until the first press, which is why Button1 starts
    ''' disabled.
    ''' </summary>
    Private lbl As Control
    ''' <summary>
    ''' True while PictureBox1 holds an image loaded by Picsizeset. PicSet disposes that image
    ''' before loading another, and the check-box handler shows the box only when this is set.
    ''' </summary>
    Private Picflg As Boolean
    ''' <summary>
    ''' Path of the image to show: the dropped or chosen file, or the copy recorded under
    ''' PicFileName in the office INI. Button2 copies the image when the copy's path differs from
    ''' the recorded one.
    ''' </summary>
    Private PicFileName As String
    ''' <summary>
    ''' Company strings read by KaisyaGet. Indexes 1–3 are the address lines, 4–6 the name, title
    ''' and prename, and 7–11 tel, fax, URL, mail and postal code. Index 0 is not used.
    ''' </summary>
    Private moji(11) As String
    ''' <summary>
    ''' Set by KaisyaGet when any of the six name or address lines has text, which keeps Label13
    ''' hidden in Load. KaisyaGet only ever sets it, so Load clears it first.
    ''' </summary>
    Private MojiFlg As Boolean

    ''' <summary>
    ''' Saves My.Settings, which holds the fonts chosen on the second tab, then disposes the form.
    ''' </summary>
    Private Sub PrintSet_f_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.Save()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Gives every Label in Panel1 the panel's background again, clearing the highlight left by
    ''' BackcolSet. PictureBox1 is not a Label and is skipped.
    ''' </summary>
    Public Sub BackcolRst()
        Dim i As Control
        For Each i In Me.Panel1.Controls
            If i.GetType Is GetType(Label) Then i.BackColor = Me.Panel1.BackColor
        Next
    End Sub
    ''' <summary>
    ''' Marks the pressed item. It is called right after BackcolRst, so only one label is
    ''' highlighted at a time.
    ''' </summary>
    Public Sub BackcolSet(ByVal sender As Object)
        CType(sender, Control).BackColor = Color.AliceBlue
    End Sub

    ''' <summary>
    ''' Saves My.Settings whatever the DialogResult, so fonts assigned through FontChg are kept even
    ''' when the form is cancelled.
    ''' </summary>
    Private Sub PrintSet_f_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.Save()

    End Sub
    '印刷情報を画面上のラベルの値に代入
    Public Sub KaisyaGet()
        ' Reads from whichever file sekisan.IniFileName names, so callers switch it to
        ' sekisan.OfficeiniFilename first. Name and address keys default to four spaces and the
        ' rest to empty text. Both defaults trim to length zero, so a missing key hides its label.
        moji(4) = INI.ReadINI("Company", "Co_name", "    ")
        moji(5) = INI.ReadINI("Company", "Co_Titol", "    ")
        moji(6) = INI.ReadINI("Company", "Co_PreName", "    ")
        moji(1) = INI.ReadINI("Company", "Co_Address1", "    ")
        moji(2) = INI.ReadINI("Company", "Co_Address2", "    ")
        moji(3) = INI.ReadINI("Company", "Co_Address3", "    ")
        moji(7) = INI.ReadINI("Company", "Co_Tel", "")
        moji(8) = INI.ReadINI("Company", "Co_Fax", "")
        moji(9) = INI.ReadINI("Company", "Co_Url", "")
        moji(10) = INI.ReadINI("Company", "Co_mail", "")
        moji(11) = INI.ReadINI("Company", "Co_yuubin", "")

        ' Every field follows the same pattern: text that is blank after Trim hides the label,
        ' otherwise the label gets the text and is shown. Only the six name and address lines set
        ' MojiFlg.
        If Trim(moji(4)).Length <> 0 Then
            Me.Label4.Text = moji(4)
            MojiFlg = True
            Me.Label4.Visible = True
        Else
            Me.Label4.Visible = False
        End If

        If Trim(moji(5)).Length <> 0 Then
            Me.Label5.Text = moji(5)
            MojiFlg = True
            Me.Label5.Visible = True
        Else
            Me.Label5.Visible = False
        End If

        If Trim(moji(6)).Length <> 0 Then
            Me.Label6.Text = moji(6)
            MojiFlg = True
            Me.Label6.Visible = True
        Else
            Me.Label6.Visible = False
        End If

        If Trim(moji(1)).Length <> 0 Then
            Me.Label1.Text = moji(1)
            MojiFlg = True
            Me.Label1.Visible = True
        Else
            Me.Label1.Visible = False
        End If

        If Trim(moji(2)).Length <> 0 Then
            Me.Label2.Text = moji(2)
            MojiFlg = True
            Me.Label2.Visible = True
        Else
            Me.Label2.Visible = False
        End If

        If Trim(moji(3)).Length <> 0 Then
            Me.Label3.Text = moji(3)
            MojiFlg = True
            Me.Label3.Visible = True
        Else
            Me.Label3.Visible = False
        End If

        ' Tel, fax and postal code get a prefix on the label while the INI keeps the bare value.
        ' Tel, fax, URL, mail and postal code never set MojiFlg.
        If Trim(moji(7)).Length <> 0 Then
            Me.Label7.Text = "Tel:" & moji(7)
            Me.Label7.Visible = True
        Else
            Me.Label7.Visible = False
        End If

        If Trim(moji(8)).Length <> 0 Then
            Me.Label8.Text = "Fax:" & moji(8)
            Me.Label8.Visible = True
        Else
            Me.Label8.Visible = False
        End If

        If Trim(moji(9)).Length <> 0 Then
            Me.Label9.Text = moji(9)
            Me.Label9.Visible = True
        Else
            Me.Label9.Visible = False
        End If

        If Trim(moji(10)).Length <> 0 Then
            Me.Label10.Text = moji(10)
            Me.Label10.Visible = True
        Else
            Me.Label10.Visible = False
        End If


        If Trim(moji(11)).Length <> 0 Then
            Me.Label49.Text = "〒" & moji(11)
            Me.Label49.Visible = True
        Else
            Me.Label49.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Builds the preview from stored state in a fixed order: fonts from My.Settings, then company
    ''' text, label positions and label fonts from the office INI, then the picture and flags. Any
    ''' exception is reported through sekisan.ErrMsg and skips the rest of the load. Finally always
    ''' points sekisan.IniFileName back at sekisan.DefiniFileName.
    ''' </summary>
    Private Sub PrintSet_f_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Monoは枠付きで大きさが自動のラベルの文字をTextRendererでは描かないので、見本のラベルはGDI+で描く
            For Each Lb As Label In Panel1.Controls.OfType(Of Label).Concat(TabPage2.Controls.OfType(Of Label))
                ' Applied before any text is set, so the preview labels on both tabs all use GDI+
                ' drawing.
                Lb.UseCompatibleTextRendering = True
            Next
            ' ReadFont runs before the switch below, so its TiTol and SubTiTol reads go to the
            ' file sekisan.IniFileName names on entry.
            Me.ReadFont()

            Me.Picflg = False
            Me.MojiFlg = False
            ' Panel1 is sized through sekisan.Mcp(100), and TextboxSet clamps dragged items to
            ' these bounds.
            Panel1.Width = sekisan.Mcp(100)
            Panel1.Height = sekisan.Mcp(100)
            ' Starts from a locked state: no font target, no picture and a disabled track bar.
            ' Later steps enable only what the stored data supports.
            Me.Label13.Visible = False
            Me.Button1.Enabled = False
            Me.CheckBox2.Enabled = False
            Me.PictureBox1.Visible = False
            Me.TrackBar1.Enabled = False

            '自社情報ファイルへの切り替え
            sekisan.IniFileName = sekisan.OfficeiniFilename
            ' KaisyaGet must run after the switch above so that it reads the company keys from the
            ' office file.
            Me.KaisyaGet()
            ' 値のセット
            Label4.Left = INI.ReadINI("PrintSetting", "Co_name_x", Label4.Left)
            ' Each position is read with the designer position as the default, so a key not yet
            ' written leaves the label where the form designer put it. Button2 writes the same
            ' keys back.
            Label4.Top = INI.ReadINI("PrintSetting", "Co_name_y", Label4.Top)
            Label5.Left = INI.ReadINI("PrintSetting", "Co_Titol_x", Label5.Left)
            Label5.Top = INI.ReadINI("PrintSetting", "Co_Titol_y", Label5.Top)
            Label6.Left = INI.ReadINI("PrintSetting", "Co_PreName_x", Label6.Left)
            Label6.Top = INI.ReadINI("PrintSetting", "Co_PreName_y", Label6.Top)
            Label1.Left = INI.ReadINI("PrintSetting", "Co_Address1_x", Label1.Left)
            Label1.Top = INI.ReadINI("PrintSetting", "Co_Address1_y", Label1.Top)
            Label2.Left = INI.ReadINI("PrintSetting", "Co_Address2_x", Label2.Left)
            Label2.Top = INI.ReadINI("PrintSetting", "Co_Address2_y", Label2.Top)
            Label3.Left = INI.ReadINI("PrintSetting", "Co_Address3_x", Label3.Left)
            Label3.Top = INI.ReadINI("PrintSetting", "Co_Address3_y", Label3.Top)

            Label7.Left = INI.ReadINI("PrintSetting", "Co_Tel_x", Label7.Left)
            Label7.Top = INI.ReadINI("PrintSetting", "Co_Tel_y", Label7.Top)
            Label8.Left = INI.ReadINI("PrintSetting", "Co_Fax_x", Label8.Left)
            Label8.Top = INI.ReadINI("PrintSetting", "Co_Fax_y", Label8.Top)
            Label9.Left = INI.ReadINI("PrintSetting", "Co_Url_x", Label9.Left)
            Label9.Top = INI.ReadINI("PrintSetting", "Co_Url_y", Label9.Top)
            Label10.Left = INI.ReadINI("PrintSetting", "Co_mail_x", Label10.Left)
            Label10.Top = INI.ReadINI("PrintSetting", "Co_mail_y", Label10.Top)

            Label49.Left = INI.ReadINI("PrintSetting", "Co_Yuubin_x", Label49.Left)
            Label49.Top = INI.ReadINI("PrintSetting", "Co_Yuubin_y", Label49.Top)

            ' These picture position reads are repeated after PicSet below, because PicSet moves
            ' the box to 10,10 and resets the track bar to 100.
            PictureBox1.Top = INI.ReadINI("PrintSetting", "PicTop", PictureBox1.Top)
            PictureBox1.Left = INI.ReadINI("PrintSetting", "PicLeft", PictureBox1.Left)
            ' The stored percentage must fall inside TrackBar1's range. A value outside it throws,
            ' and the Catch ends the load.
            TrackBar1.Value = INI.ReadINI("PrintSetting", "PicSize", 100)
            'フォントの設定
            Dim name As String = INI.ReadINI("PrintSetting", "Co_name_font_Name", Label4.Font.Name)
            ' Size is kept as an Integer, so a stored size such as 10.5 becomes 10 through CInt,
            ' which rounds halves to even. Style is the FontStyle flags stored as their integer
            ' value, as Button2 writes them.
            Dim size As Integer = CInt(INI.ReadINI("PrintSetting", "Co_name_font_Size", CStr(Label4.Font.Size)))
            Dim Stl As FontStyle = CInt(INI.ReadINI("PrintSetting", "Co_name_font_Style", CStr(CInt(Label4.Font.Style))))
            Label4.Font = New Font(name, size, Stl)

            name = INI.ReadINI("PrintSetting", "Co_Titol_font_Name", Label5.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Titol_font_Size", CStr(Label5.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Titol_font_Style", CStr(CInt(Label5.Font.Style))))
            Label5.Font = New Font(name, size, Stl)

            name = INI.ReadINI("PrintSetting", "Co_Prename_font_Name", Label6.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Prename_font_Size", CStr(Label6.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Prename_font_Style", CStr(CInt(Label6.Font.Style))))
            Label6.Font = New Font(name, size, Stl)

            name = INI.ReadINI("PrintSetting", "Co_Address1_font_Name", Label1.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Address1_font_Size", CStr(Label1.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Address1_font_Style", CStr(CInt(Label1.Font.Style))))
            Label1.Font = New Font(name, size, Stl)

            name = INI.ReadINI("PrintSetting", "Co_Address2_font_Name", Label2.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Address2_font_Size", CStr(Label2.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Address2_font_Style", CStr(CInt(Label2.Font.Style))))
            Label2.Font = New Font(name, size, Stl)

            name = INI.ReadINI("PrintSetting", "Co_Address3_font_Name", Label3.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Address3_font_Size", CStr(Label3.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Address3_font_Style", CStr(CInt(Label3.Font.Style))))
            Label3.Font = New Font(name, size, Stl)

            name = INI.ReadINI("PrintSetting", "Co_Tel_font_Name", Label7.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Tel_font_Size", CStr(Label7.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Tel_font_Style", CStr(CInt(Label7.Font.Style))))
            Label7.Font = New Font(name, size, Stl)

            name = INI.ReadINI("PrintSetting", "Co_Yuubin_font_Name", Label49.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Yuubin_font_Size", CStr(Label49.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Yuubin_font_Style", CStr(CInt(Label49.Font.Style))))
            Label49.Font = New Font(name, size, Stl)

            name = INI.ReadINI("PrintSetting", "Co_Fax_font_Name", Label8.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Fax_font_Size", CStr(Label8.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Fax_font_Style", CStr(CInt(Label8.Font.Style))))
            Label8.Font = New Font(name, size, Stl)

            name = INI.ReadINI("PrintSetting", "Co_Url_font_Name", Label9.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Url_font_Size", CStr(Label9.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Url_font_Style", CStr(CInt(Label9.Font.Style))))
            Label9.Font = New Font(name, size, Stl)

            ' Label10 uses the Co_Url_Mail_* keys, the same names Button2 writes for it. Renaming
            ' one side alone would lose the mail font.
            name = INI.ReadINI("PrintSetting", "Co_Url_Mail_Name", Label10.Font.Name)
            size = CInt(INI.ReadINI("PrintSetting", "Co_Url_Mail_Size", CStr(Label10.Font.Size)))
            Stl = CInt(INI.ReadINI("PrintSetting", "Co_Url_Mail_Style", CStr(CInt(Label10.Font.Style))))
            Label10.Font = New Font(name, size, Stl)

            '画像の設定
            Me.PicFileName = INI.ReadINI("PrintSetting", "PicFileName", "")
            ' A recorded picture is reloaded only when File.FileExist returns True. Otherwise the
            ' record is cleared in the INI, so later loads start without a picture.
            If File.FileExist(PicFileName) Then
                Me.PicSet()
                PictureBox1.Top = INI.ReadINI("PrintSetting", "PicTop", PictureBox1.Top)
                PictureBox1.Left = INI.ReadINI("PrintSetting", "PicLeft", PictureBox1.Left)
                Dim i As Integer = INI.ReadINI("PrintSetting", "PicSize", TrackBar1.Value)
                ' Scaling starts from the natural size that PicSet has just set. For a 300 by 200
                ' image with a stored size of 50, the box becomes 150 by 100. The Double result is
                ' rounded when it is assigned to the Integer properties.
                PictureBox1.Width = PictureBox1.Width * i / 100
                PictureBox1.Height = PictureBox1.Height * i / 100
                ' TrackberRst shows the percentage and the size, checks CheckBox2 and enables the
                ' track bar.
                TrackberRst(i)
            Else
                ' With no picture, the check box is still enabled and checked here, but the PicUse
                ' read below decides its final state.
                Me.CheckBox2.Enabled = True
                Me.CheckBox2.Checked = True
                Me.PicFileName = ""
                INI.WriteINI("PrintSetting", "PicFileName", "")
            End If

            ' The stored PicUse value overrides whatever the branch above set. Changing Checked
            ' also runs CheckBox1_CheckedChanged, which shows the box only when Picflg is set.
            CheckBox2.Checked = INI.ReadINI("PrintSetting", "PicUse", False)
            If Me.CheckBox2.Checked Then
                Me.PictureBox1.Visible = True
            Else
                Me.PictureBox1.Visible = False
            End If


            ' Borders are applied explicitly below, because setting Checked to its current value
            ' raises no CheckedChanged.
            CheckBox1.Checked = INI.ReadINI("PrintSetting", "Wakuview", True)
            If Me.CheckBox1.Checked Then
                Me.Wakuon()
            Else
                Me.Wakuoff()
            End If

            ' When none of the name or address lines has text, Label13 is shown and Button1 stays
            ' disabled.
            If Not (MojiFlg) Then
                Label13.Visible = True
                Me.Button1.Enabled = False
            End If
        Catch ex As Exception
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        Finally
            ' Restored in Finally so that a failed load does not leave later INI calls aimed at
            ' the office file.
            sekisan.IniFileName = sekisan.DefiniFileName
        End Try
    End Sub

    ''' <summary>
    ''' Applies the fonts kept in My.Settings to the sample labels on the second tab and shows each
    ''' font's description as a tooltip. It is called from Load and again after a settings reset, so
    ''' it sets every sample from current values.
    ''' </summary>
    Public Sub ReadFont()
        Label12.Font = My.Settings.font_A1
        ToolTip1.SetToolTip(Label12, My.Settings.font_A1.ToString)
        Label12.Text = INI.ReadINI("PrintSetting", "TiTol", "御 見 積 書")

        Label15.Font = My.Settings.font_A2
        ToolTip1.SetToolTip(Label15, My.Settings.font_A2.ToString)
        ' Names longer than 10 characters are cut to their first 9 plus an ellipsis, so a
        ' 12-character name shows 9 characters followed by ･･･.
        If sekisan.Tokuisakistr.Length > 10 Then
            Label15.Text = sekisan.Tokuisakistr.Substring(0, 9) & "･･･"
        Else
            Label15.Text = sekisan.Tokuisakistr
        End If

        Label16.Font = My.Settings.font_A3
        ToolTip1.SetToolTip(Label16, My.Settings.font_A3.ToString)

        Label18.Font = My.Settings.font_A4
        ToolTip1.SetToolTip(Label18, My.Settings.font_A4.ToString)
        If sekisan.SekisanName.Length > 10 Then
            Label18.Text = sekisan.SekisanName.Substring(0, 9) & "･･･"
        Else
            Label18.Text = sekisan.SekisanName
        End If

        Label21.Font = My.Settings.font_A5
        ToolTip1.SetToolTip(Label21, My.Settings.font_A5.ToString)

        Label23.Font = My.Settings.font_A6
        ToolTip1.SetToolTip(Label23, My.Settings.font_A6.ToString)

        Label25.Font = My.Settings.font_A7
        ToolTip1.SetToolTip(Label25, My.Settings.font_A7.ToString)

        Label36.Font = My.Settings.font_A8
        ToolTip1.SetToolTip(Label36, My.Settings.font_A8.ToString)

        Label41.Font = My.Settings.font_A9
        ToolTip1.SetToolTip(Label41, My.Settings.font_A9.ToString)

        Label43.Font = My.Settings.font_A10
        ToolTip1.SetToolTip(Label43, My.Settings.font_A10.ToString)

        ' The date sample uses the Japanese calendar: "g" is the era name and "yy" the two-digit
        ' year within that era, followed by month and day with the 年月日 markers.
        Dim myci As New System.Globalization.CultureInfo("ja-JP", True)
        myci.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
        Label43.Text = Now.ToString("gyy年M月d日", myci)

        Label45.Font = My.Settings.font_A11
        ToolTip1.SetToolTip(Label45, My.Settings.font_A11.ToString)

        ' The subtitle text comes from the INI with a default, as the main title does in the first
        ' lines of this method.
        Label47.Text = INI.ReadINI("PrintSetting", "SubTiTol", "御見積総括表")

        Label47.Font = My.Settings.font_A12
        ToolTip1.SetToolTip(Label47, My.Settings.font_A12.ToString)

    End Sub
    '印刷項目のテキストドラッグ処理
    Private Sub Label1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown, Label10.MouseDown, Label2.MouseDown, Label3.MouseDown, Label4.MouseDown, Label5.MouseDown, Label6.MouseDown, Label7.MouseDown, Label8.MouseDown, Label9.MouseDown, Label49.MouseDown
        ' Starts a drag on one of the eleven company labels. The Select Case maps the sender by
        ' name onto the matching field, which is the sender itself. A label added to the Handles
        ' list also needs a Case here, or lbl keeps its previous target.
        If e.Button = MouseButtons.Left Then
            ' A text item is now the target, so the font button is unlocked.
            Button1.Enabled = True
            Select Case CType(sender, Label).Name
                Case Label1.Name
                    lbl = Label1
                Case Label2.Name
                    lbl = Label2
                Case Label3.Name
                    lbl = Label3
                Case Label4.Name
                    lbl = Label4
                Case Label5.Name
                    lbl = Label5
                Case Label6.Name
                    lbl = Label6
                Case Label7.Name
                    lbl = Label7
                Case Label8.Name
                    lbl = Label8
                Case Label9.Name
                    lbl = Label9
                Case Label10.Name
                    lbl = Label10
                Case Label49.Name
                    lbl = Label49
            End Select
            ' Reset first, then highlight, so the previously selected label loses its colour.
            BackcolRst()
            BackcolSet(sender)
            ' The press point inside the label. TextboxSet subtracts it so that the label keeps
            ' its grab offset.
            x = e.X
            y = e.Y
        End If
    End Sub
    '印刷項目の画像ドラッグ処理
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Pressing the picture makes it the drag target and locks Button1, since the font dialog
        ' applies to labels. The last pressed label keeps its highlight.
        If e.Button = MouseButtons.Left Then
            Button1.Enabled = False
            lbl = PictureBox1
            x = e.X
            y = e.Y
        End If
    End Sub

    Private Sub Label1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove, Label10.MouseMove, Label2.MouseMove, Label3.MouseMove, Label4.MouseMove, Label5.MouseMove, Label6.MouseMove, Label7.MouseMove, Label8.MouseMove, Label9.MouseMove, PictureBox1.MouseMove, Label49.MouseMove
        ' Move and up both go through TextboxSet, so the position reached on release is applied
        ' too.
        TextboxSet(e, sender)
    End Sub
    Private Sub Label1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseUp, Label10.MouseUp, Label2.MouseUp, Label3.MouseUp, Label4.MouseUp, Label5.MouseUp, Label6.MouseUp, Label7.MouseUp, Label8.MouseUp, Label9.MouseUp, PictureBox1.MouseUp, Label49.MouseUp
        TextboxSet(e, sender)
    End Sub
    ''' <summary>
    ''' Moves the sender, not lbl, by the cursor's distance from the press point stored in x and y.
    ''' The parameter e is late bound, so it must carry Button, X and Y as MouseEventArgs does.
    ''' </summary>
    Public Sub TextboxSet(ByVal e As Object, ByVal sender As Object)
        Dim X1, Y1 As Integer
        Dim Ctrl As Control = CType(sender, Control)
        ' Nothing moves unless the left button is down and PictureBox1 fits inside Panel1, because
        ' the clamps below assume every item can fit.
        If e.Button = MouseButtons.Left AndAlso PictureBox1.Width <= Panel1.Width AndAlso PictureBox1.Height <= Panel1.Height Then
            ' Dead zone: the item moves only once the cursor is more than s away from the press
            ' point on some axis, so a plain click does not shift it.
            If (e.X < x - s Or e.X > x + s Or e.Y > y + s Or e.Y < y - s) Then
                ' The new top-left is the current position plus the cursor's offset from the grab
                ' point. For Left 40, e.X 25 and x 10, that gives 55.
                X1 = Ctrl.Left + e.X - x
                Y1 = Ctrl.Top + e.Y - y
                ' Snaps down to a multiple of sekisan.Mcp(1), so with a step of 4, 55 becomes 52.
                ' Mod keeps the sign of its left side, so a negative value snaps toward zero and
                ' is then clamped below.
                X1 = X1 - X1 Mod sekisan.Mcp(1)
                Y1 = Y1 - Y1 Mod sekisan.Mcp(1)
                ' Clamps so the item stays wholly inside Panel1. A value below 0 goes to 0, and
                ' one past the right edge goes to Panel1.Width minus the item width. The same rule
                ' applies to Top below.
                If X1 < 0 Then
                    Ctrl.Left = 0
                ElseIf X1 + Ctrl.Width > Panel1.Width Then
                    Ctrl.Left = Panel1.Width - Ctrl.Width
                Else
                    Ctrl.Left = X1
                End If

                If Y1 < 0 Then
                    Ctrl.Top = 0
                ElseIf Y1 + Ctrl.Height > Panel1.Height Then
                    Ctrl.Top = Panel1.Height - Ctrl.Height
                Else
                    Ctrl.Top = Y1
                End If
            End If
            ' The status shows X as the gap from the item's right edge to the panel's right edge
            ' and Y as the distance from the panel top to the item's bottom, both converted
            ' through sekisan.Pcm.
            ToolStripStatusLabel2.Text = "位置 X： " & CType(sekisan.Pcm(Panel1.Width - Ctrl.Left - Ctrl.Width), String) & " mm  Y： " & CType(sekisan.Pcm(Ctrl.Top + Ctrl.Height), String) & "mm"
            ' Repaints the form immediately during the drag.
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Edits the font and colour of lbl through a FontDialog limited to sizes 8 to 18. lbl is set
    ''' by the label press that enables this button, and cancelling changes nothing. The font
    ''' reaches the INI only when Button2 runs.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim fontndlg2 As New FontDialog
        With fontndlg2
            .ShowEffects = False
            .ShowColor = True
            .MinSize = 8
            .MaxSize = 18
            .Font = lbl.Font
            .Color = lbl.ForeColor
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                lbl.Font = .Font
                lbl.ForeColor = .Color
            End If
        End With
        fontndlg2.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a single border on the eleven company labels and the picture, so their extents can be
    ''' seen while arranging them. Wakuoff removes the same set, so both must list the same
    ''' controls.
    ''' </summary>
    Public Sub Wakuon()
        '枠線をつける
        Label1.BorderStyle = BorderStyle.FixedSingle
        Label2.BorderStyle = BorderStyle.FixedSingle
        Label3.BorderStyle = BorderStyle.FixedSingle
        Label4.BorderStyle = BorderStyle.FixedSingle
        Label5.BorderStyle = BorderStyle.FixedSingle
        Label6.BorderStyle = BorderStyle.FixedSingle
        Label7.BorderStyle = BorderStyle.FixedSingle
        Label8.BorderStyle = BorderStyle.FixedSingle
        Label9.BorderStyle = BorderStyle.FixedSingle
        Label10.BorderStyle = BorderStyle.FixedSingle
        Label49.BorderStyle = BorderStyle.FixedSingle

        PictureBox1.BorderStyle = BorderStyle.FixedSingle
    End Sub
    Public Sub Wakuoff()
        '枠線を消す
        Label1.BorderStyle = BorderStyle.None
        Label2.BorderStyle = BorderStyle.None
        Label3.BorderStyle = BorderStyle.None
        Label4.BorderStyle = BorderStyle.None
        Label5.BorderStyle = BorderStyle.None
        Label6.BorderStyle = BorderStyle.None
        Label7.BorderStyle = BorderStyle.None
        Label8.BorderStyle = BorderStyle.None
        Label9.BorderStyle = BorderStyle.None
        Label10.BorderStyle = BorderStyle.None
        Label49.BorderStyle = BorderStyle.None

        PictureBox1.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' Shared by both check boxes: whichever one changed, both the border state and the picture
    ''' visibility are reapplied. A checked CheckBox2 shows the picture and unlocks the track bar
    ''' only when Picflg says an image is loaded.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged, CheckBox1.CheckedChanged
        '枠線部分の処理
        If CheckBox1.Checked Then
            Wakuon()
        Else
            Wakuoff()
        End If

        If Me.CheckBox2.Checked Then
            If Picflg Then
                PictureBox1.Visible = True
                Me.TrackBar1.Enabled = True
            End If
        Else
            PictureBox1.Visible = False
            Me.TrackBar1.Enabled = False
        End If

    End Sub
    '一番下のオブジェクトを見つけて余白があれば下げる
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Nudges every visible item in Panel1 down by one step of sekisan.Mcp(1), but only while
        ' the lowest bottom edge is still above the panel's bottom. For bottoms at 80 and 95 in a
        ' panel of height 100, maxi is 95 and all visible items move.
        Dim i, ctl As Control
        Dim maxi As Integer = 0
        For Each i In Me.Panel1.Controls

            If i.Visible Then
                If maxi < i.Top + i.Height Then
                    maxi = i.Top + i.Height
                End If
            End If
        Next
        If maxi < Me.Panel1.Height Then
            For Each ctl In Me.Panel1.Controls
                If ctl.Visible Then
                    ctl.Top = ctl.Top + sekisan.Mcp(1)
                End If
            Next
        End If
    End Sub
    '一番上のオブジェクトを見つけて余白があれば上げる
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Mirror of Button5 for the top edge: mini starts at the panel height and becomes the
        ' smallest visible Top. The items move up one step only while it is above 0, so with no
        ' visible items nothing moves.
        Dim i, ctl As Control
        Dim mini As Integer = Me.Panel1.Height
        For Each i In Me.Panel1.Controls

            If i.Visible Then
                If mini > i.Top Then
                    mini = i.Top
                End If
            End If
        Next
        If mini > 0 Then
            For Each ctl In Me.Panel1.Controls
                If ctl.Visible Then
                    ctl.Top = ctl.Top - sekisan.Mcp(1)
                End If
            Next
        End If
    End Sub
    '一番左のオブジェクトを見つけて余白があれば左に進める
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Same as Button4 along X: the smallest visible Left must be above 0 before every visible
        ' item shifts left by one step.
        Dim i, ctl As Control
        Dim mini As Integer = Me.Panel1.Width
        For Each i In Me.Panel1.Controls

            If i.Visible Then
                If mini > i.Left Then
                    mini = i.Left
                End If
            End If
        Next
        If mini > 0 Then
            For Each ctl In Me.Panel1.Controls
                If ctl.Visible Then
                    ctl.Left = ctl.Left - sekisan.Mcp(1)
                End If
            Next
        End If
    End Sub
    '一番右のオブジェクトを見つけて余白があれば右に進める
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Same as Button5 along X: the rightmost visible edge must be inside Panel1.Width before
        ' every visible item shifts right by one step.
        Dim i, ctl As Control
        Dim maxi As Integer = 0
        For Each i In Me.Panel1.Controls

            If i.Visible Then
                If maxi < i.Left + i.Width Then
                    maxi = i.Left + i.Width
                End If
            End If
        Next
        If maxi < Me.Panel1.Width Then
            For Each ctl In Me.Panel1.Controls
                If ctl.Visible Then
                    ctl.Left = ctl.Left + sekisan.Mcp(1)
                End If
            Next
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click, Button10.Click
        ' Cancel closes without writing the INI. FormClosing still saves My.Settings.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, Button11.Click
        ' Writes the layout back to the PrintSetting section of the office INI: positions, border
        ' and picture flags, the picture copy, then fonts, and closes with OK. Key names must
        ' match what Load reads. An exception anywhere skips Close and leaves the form open, while
        ' Finally restores sekisan.IniFileName either way.
        Try
            '自社情報ファイルへの切り替え
            sekisan.IniFileName = sekisan.OfficeiniFilename
            INI.WriteINI("PrintSetting", "Co_name_x", Label4.Left)
            INI.WriteINI("PrintSetting", "Co_name_y", Label4.Top)
            INI.WriteINI("PrintSetting", "Co_Titol_x", Label5.Left)
            INI.WriteINI("PrintSetting", "Co_Titol_y", Label5.Top)
            INI.WriteINI("PrintSetting", "Co_PreName_x", Label6.Left)
            INI.WriteINI("PrintSetting", "Co_PreName_y", Label6.Top)

            INI.WriteINI("PrintSetting", "Co_Address1_x", Label1.Left)
            INI.WriteINI("PrintSetting", "Co_Address1_y", Label1.Top)
            INI.WriteINI("PrintSetting", "Co_Address2_x", Label2.Left)
            INI.WriteINI("PrintSetting", "Co_Address2_y", Label2.Top)
            INI.WriteINI("PrintSetting", "Co_Address3_x", Label3.Left)
            INI.WriteINI("PrintSetting", "Co_Address3_y", Label3.Top)

            INI.WriteINI("PrintSetting", "Co_Tel_x", Label7.Left)
            INI.WriteINI("PrintSetting", "Co_Tel_y", Label7.Top)
            INI.WriteINI("PrintSetting", "Co_Fax_x", Label8.Left)
            INI.WriteINI("PrintSetting", "Co_Fax_y", Label8.Top)
            INI.WriteINI("PrintSetting", "Co_Url_x", Label9.Left)
            INI.WriteINI("PrintSetting", "Co_Url_y", Label9.Top)
            INI.WriteINI("PrintSetting", "Co_mail_x", Label10.Left)
            INI.WriteINI("PrintSetting", "Co_mail_y", Label10.Top)
            INI.WriteINI("PrintSetting", "Co_Yuubin_x", Label49.Left)
            INI.WriteINI("PrintSetting", "Co_Yuubin_y", Label49.Top)

            INI.WriteINI("PrintSetting", "Wakuview", CheckBox1.Checked)
            INI.WriteINI("PrintSetting", "PicUse", CheckBox2.Checked)
            ' PicSize is the track bar percentage, which Load applies to the natural image size.
            INI.WriteINI("PrintSetting", "PicTop", PictureBox1.Top)
            INI.WriteINI("PrintSetting", "PicLeft", PictureBox1.Left)
            INI.WriteINI("PrintSetting", "PicSize", TrackBar1.Value)

            ' The picture file is handled only when it is in use. An unchecked box leaves the
            ' recorded copy as it was.
            If CheckBox2.Checked Then
                Dim mypic As String
                ' When both the name and the record are empty, the comparison below skips the
                ' copy.
                If Me.PicFileName <> "" Then
                    ' The copy keeps the part of the name that File.MyPathfromFile returns, placed
                    ' in the application folder (with the system's separator and the name's own case:
                    ' Image.Save is native, so on Linux a "\" would become part of the file name).
                    mypic = System.IO.Path.Combine(My.Application.Info.DirectoryPath, File.MyPathfromFile(Me.PicFileName))
                Else
                    mypic = ""
                End If
                Dim FileSet As String = INI.ReadINI("PrintSetting", "PicFileName", "")
                ' The copy happens only when the target differs from the recorded path. Re-saving a
                ' picture that was loaded from the recorded copy is skipped.
                If Not (FileSet = mypic) Then
                    ' The save comes before the record is changed and the old copy is deleted, so
                    ' a failed save throws to the Catch with the old copy and its record
                    ' untouched.
                    PictureBox1.Image.Save(mypic)
                    ' Image.FromFile keeps its source file locked until the image is disposed. The
                    ' image is released here because the form closes right after.
                    PictureBox1.Image.Dispose()
                    PictureBox1.Image = Nothing
                    INI.WriteINI("PrintSetting", "PicFileName", mypic)
                    ' The old copy is deleted only after the new path is recorded, and an empty
                    ' record has nothing to delete.
                    If FileSet <> "" Then System.IO.File.Delete(FileSet)
                End If
            End If

            ' Style is stored as the integer value of the FontStyle flags and Size as text. Load
            ' turns both back into numbers with CInt.
            INI.WriteINI("PrintSetting", "Co_name_font_Name", Label4.Font.Name)
            INI.WriteINI("PrintSetting", "Co_name_font_Style", CStr(CInt(Label4.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_name_font_Size", CStr(Label4.Font.Size))

            INI.WriteINI("PrintSetting", "Co_Titol_font_Name", Label5.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Titol_font_Style", CStr(CInt(Label5.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Titol_font_Size", CStr(Label5.Font.Size))

            INI.WriteINI("PrintSetting", "Co_Prename_font_Name", Label6.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Prename_font_Style", CStr(CInt(Label6.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Prename_font_Size", CStr(Label6.Font.Size))

            INI.WriteINI("PrintSetting", "Co_Address1_font_Name", Label1.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Address1_font_Style", CStr(CInt(Label1.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Address1_font_Size", CStr(Label1.Font.Size))

            INI.WriteINI("PrintSetting", "Co_Address2_font_Name", Label2.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Address2_font_Style", CStr(CInt(Label2.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Address2_font_Size", CStr(Label2.Font.Size))

            INI.WriteINI("PrintSetting", "Co_Address3_font_Name", Label3.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Address3_font_Style", CStr(CInt(Label3.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Address3_font_Size", CStr(Label3.Font.Size))

            INI.WriteINI("PrintSetting", "Co_Tel_font_Name", Label7.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Tel_font_Style", CStr(CInt(Label7.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Tel_font_Size", CStr(Label7.Font.Size))


            INI.WriteINI("PrintSetting", "Co_Fax_font_Name", Label8.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Fax_font_Style", CStr(CInt(Label8.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Fax_font_Size", CStr(Label8.Font.Size))

            INI.WriteINI("PrintSetting", "Co_Url_font_Name", Label9.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Url_font_Style", CStr(CInt(Label9.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Url_font_Size", CStr(Label9.Font.Size))

            INI.WriteINI("PrintSetting", "Co_Url_Mail_Name", Label10.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Url_Mail_Style", CStr(CInt(Label10.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Url_Mail_Size", CStr(Label10.Font.Size))
            INI.WriteINI("PrintSetting", "Co_Url_Yuubin_Style", CStr(CInt(Label49.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Url_Yuubin_Size", CStr(Label49.Font.Size))
            INI.WriteINI("PrintSetting", "Co_Yuubin_font_Name", Label49.Font.Name)
            INI.WriteINI("PrintSetting", "Co_Yuubin_font_Style", CStr(CInt(Label49.Font.Style)))
            INI.WriteINI("PrintSetting", "Co_Yuubin_font_Size", CStr(Label49.Font.Size))


            ' DialogResult is set before Close so the caller sees OK. The Finally block still runs
            ' after Close.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        Finally
            sekisan.IniFileName = sekisan.DefiniFileName
        End Try
    End Sub

    Private Sub Panel1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragEnter
        ' Accepts a drag only when the string File.MyPathfromExt returns for the first dropped
        ' file is .bmp, .jpg or .jpeg, compared in lower case. Otherwise Effect stays None and
        ' Panel1 gets no DragDrop.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim mystr As String = File.MyPathfromExt(e.Data.GetData(DataFormats.FileDrop)(0))
            If mystr.ToLower = ".bmp" Or mystr.ToLower = ".jpg" Or mystr.ToLower = ".jpeg" Then
                ' ドラッグされているデータがファイルならコピーとする
                e.Effect = DragDropEffects.Copy
            End If
        End If

    End Sub

    Private Sub Panel1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragDrop
        ' Only the first file of a multi-file drop is used, and DragEnter has already checked its
        ' extension.
        Me.PicFileName = e.Data.GetData(DataFormats.FileDrop)(0).ToString
        Me.PicSet()
    End Sub

    ''' <summary>
    ''' Loads PicFileName into PictureBox1. Any image already held (Picflg) is disposed first, then
    ''' the new one is sized to its natural size at 10,10 and the track bar is reset to 100. A load
    ''' failure is reported through sekisan.ErrMsg, and by then any older image has already been
    ''' disposed and Picflg cleared.
    ''' </summary>
    Public Sub PicSet()

        If sekisan.LogSetFlg Then
            My.Application.Log.WriteEntry(System.DateTime.Now.ToString() & " : picset実行")
            My.Application.Log.WriteEntry("PicFileNameは　" & Me.PicFileName)
        End If

        Try
            If Picflg Then
                PictureBox1.Image.Dispose()
                PictureBox1.Image = Nothing
                Picflg = False
            End If
            PictureBox1.Image = Image.FromFile(Me.PicFileName)
            Picsizeset()
            TrackberRst(100)


        Catch ex As Exception
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub


    Public Sub Picsizeset()
        ' The image's natural size is kept in PicWidth and PicHeight, read from the image itself
        ' (Mono sizes an AutoSize box only later). StretchImage then lets the box be scaled from it.
        PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        ' Every new image starts at 10,10, which is why Load reads the stored position again after
        ' calling PicSet.
        PictureBox1.Top = 10
        PictureBox1.Left = 10
        PicWidth = Me.PictureBox1.Image.Width
        PicHeight = Me.PictureBox1.Image.Height
        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox1.Width = PicWidth
        PictureBox1.Height = PicHeight
        CheckBox2.Enabled = True
        PictureBox1.Visible = True
        ' Marks the image as held, so the next PicSet disposes it and the check-box handler may
        ' show it.
        Picflg = True
    End Sub

    ''' <summary>
    ''' Shows the percentage and the box size through sekisan.Pcm, and turns the picture on. The
    ''' size labels read the box as it is now, so callers scale the box before calling this, as Load
    ''' does. Checking CheckBox2 raises its CheckedChanged handler when it was unchecked.
    ''' </summary>
    Public Sub TrackberRst(ByVal size As Integer)
        Me.TrackBar1.Value = size
        Me.Label32.Text = CType(size, String)
        Me.Label27.Text = CType(sekisan.Pcm(PictureBox1.Width), String)
        Me.Label28.Text = CType(sekisan.Pcm(PictureBox1.Height), String)
        Me.CheckBox2.Checked = True
        Me.TrackBar1.Enabled = True
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        With Me.OpenFileDialog1
            Try
                .FileName = ""
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                .Filter = "画像ファイル(*.bmp;*.jpg;*jpeg)|*.bmp;*.jpg;*jpeg|すべてのファイル(*.*)|*.*"
                .FilterIndex = 1
                .Title = "読み込む画像ファイルを選択してください"
                .RestoreDirectory = True
                .CheckFileExists = True
                .CheckPathExists = True

                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    Dim myStr As String
                    myStr = File.MyPathfromExt(.FileName)

                    ' The filter also offers all files, so the extension is checked again after
                    ' the dialog, with the same test DragEnter uses.
                    If myStr.ToLower = ".bmp" Or myStr.ToLower = ".jpg" Or myStr.ToLower = ".jpeg" Then
                        Me.PicFileName = .FileName
                        Me.PicSet()
                    Else
                        MsgBox("読み込むファイルはbmp形式か、jpeg形式にしてください")
                    End If
                End If
            Catch ex As Exception
                Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)

            End Try
        End With
    End Sub
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll

        ' Scales from the natural size rather than the current size, so repeated scrolling does
        ' not accumulate rounding: a 300 by 200 image at 75 becomes 225 by 150. Label32 is then
        ' recomputed from the real width, Int(225 / 300 * 100) = 75.
        PictureBox1.Width = Me.PicWidth * (Me.TrackBar1.Value / 100)
        PictureBox1.Height = Me.PicHeight * (Me.TrackBar1.Value / 100)
        Me.PictureBox1.Refresh()
        Me.Label27.Text = CType(sekisan.Pcm(PictureBox1.Width), String)
        Me.Label28.Text = CType(sekisan.Pcm(PictureBox1.Height), String)
        Me.Label32.Text = CType(Int(PictureBox1.Width / PicWidth * 100), String)

    End Sub

    Private Sub PrintSet_f_RegionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.RegionChanged


    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Each font button passes its sample label and the current setting to FontChg, which
        ' returns the setting unchanged on cancel. FormClosing saves the result, and the tooltip
        ' is refreshed to match.
        My.Settings.font_A1 = FontChg(Label12, My.Settings.font_A1)
        ToolTip1.SetToolTip(Label12, My.Settings.font_A1.ToString)
    End Sub

    Private Sub Button12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        '見積先名
        My.Settings.font_A2 = FontChg(Label15, My.Settings.font_A2)
        ToolTip1.SetToolTip(Label15, My.Settings.font_A2.ToString)

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        '見積金額
        My.Settings.font_A3 = FontChg(Label16, My.Settings.font_A3)
        ToolTip1.SetToolTip(Label16, My.Settings.font_A3.ToString)

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        '件名
        My.Settings.font_A4 = FontChg(Label18, My.Settings.font_A4)
        ToolTip1.SetToolTip(Label18, My.Settings.font_A4.ToString)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        '見出し
        My.Settings.font_A5 = FontChg(Label21, My.Settings.font_A5)
        ToolTip1.SetToolTip(Label21, My.Settings.font_A5.ToString)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        '表紙の備考・その他の文字
        My.Settings.font_A6 = FontChg(Label23, My.Settings.font_A6)
        ToolTip1.SetToolTip(Label23, My.Settings.font_A6.ToString)
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        '見積金額の円の文字
        My.Settings.font_A7 = FontChg(Label25, My.Settings.font_A7)
        ToolTip1.SetToolTip(Label25, My.Settings.font_A7.ToString)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        'テキストの表内部の文字
        My.Settings.font_A8 = FontChg(Label36, My.Settings.font_A8)
        ToolTip1.SetToolTip(Label36, My.Settings.font_A8.ToString)

    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        '表の数字
        My.Settings.font_A9 = FontChg(Label41, My.Settings.font_A9)
        ToolTip1.SetToolTip(Label41, My.Settings.font_A9.ToString)

    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        'ヘッダー・フッタ
        My.Settings.font_A10 = FontChg(Label43, My.Settings.font_A10)
        ToolTip1.SetToolTip(Label43, My.Settings.font_A10.ToString)
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        '工事項目名　
        My.Settings.font_A11 = FontChg(Label45, My.Settings.font_A11)
        ToolTip1.SetToolTip(Label45, My.Settings.font_A11.ToString)

    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        '総括表　タイトル

        My.Settings.font_A12 = FontChg(Label47, My.Settings.font_A12)
        ToolTip1.SetToolTip(Label47, My.Settings.font_A12.ToString)

    End Sub

    ''' <summary>
    ''' Opens a FontDialog with sizes 8 to 27, seeded with the label's font. On OK the label takes
    ''' the new font and that font is returned. On cancel Fnt comes back unchanged, so the caller
    ''' can always assign the result to its setting.
    ''' </summary>
    Public Function FontChg(ByVal Ctl As Control, ByVal Fnt As Font) As Font
        Dim fontndlg2 As New FontDialog
        Dim RFnt As Font = Fnt
        With fontndlg2
            .ShowEffects = False
            .MinSize = 8
            .MaxSize = 27
            .Font = Ctl.Font
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Ctl.Font = .Font
                RFnt = Ctl.Font
            End If
        End With
        fontndlg2.Dispose()
        Return RFnt
    End Function


    ''' <summary>
    ''' Button14 returns My.Settings to its defaults, and ReadFont then applies them to the sample
    ''' labels and tooltips.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        'All reset
        My.Settings.Reset()
        Me.ReadFont()
    End Sub

    Private Sub TabPage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage2.Click

    End Sub

    Private Sub PrintSet_f_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call sekisan.MonChk(Me)
    End Sub

    ''' <summary>
    ''' Opens the company editor modally, then reloads the company labels from the office INI. The
    ''' file switch surrounds only KaisyaGet, so the editor opens with sekisan.IniFileName as the
    ''' caller left it.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        '会社情報の編集
        Try
            Kaisya_F.StartPosition = FormStartPosition.CenterParent
            Kaisya_F.ShowDialog()
            '自社情報ファイルへの切り替え
            sekisan.IniFileName = sekisan.OfficeiniFilename
            Me.KaisyaGet()
            '辞書ファイルへの切り替え
            sekisan.IniFileName = sekisan.DefiniFileName
            'フォームの破棄
            Kaisya_F.Dispose()
        Catch ex As Exception
            Call sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
End Class
