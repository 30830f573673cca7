''' <summary>
''' 数値入力 pad. Utiwake_F.CalcOpen and Zaimas_f.CalcOpen set Top, Left and Label1 (the prompt, in
''' DarkGray) before ShowDialog; OK leaves the number entered in sekisan.CalcSng. The keys follow
''' the pad of LoadZairyoMaster's CalcTbl (7 8 9 DEL / 4 5 6 CLR / 1 2 3 / 0 00 000 ENTER), with a
''' decimal point in its free place, since quantities and 工量 can be fractional.
''' </summary>
Public Class CALC_F
    ' The number typed so far, as text; empty until the first key.
    Private CalcStr As String = ""
    ' The caller's prompt and its colour, shown while nothing is entered.
    Private PromptText As String
    Private PromptColor As Color
    ' CalcSng is a Single, which holds about seven significant digits.
    Private Const MaxDigits As Integer = 7

    Private Sub CALC_F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PromptText = Label1.Text
        PromptColor = Label1.ForeColor
    End Sub

    Private Sub ShowCalc()
        If CalcStr = "" Then
            Label1.Text = PromptText
            Label1.ForeColor = PromptColor
        Else
            Label1.Text = CalcStr
            Label1.ForeColor = Color.Black
        End If
    End Sub

    Private Sub AddKey(ByVal s As String)
        If s = "." Then
            If CalcStr.Contains(".") Then Exit Sub
            If CalcStr = "" Then s = "0."
        ElseIf CalcStr = "" Or CalcStr = "0" Then
            ' No leading zeros: 0 then 7 gives 7, and 00 or 000 at the start give 0.
            CalcStr = ""
            s = s.TrimStart("0"c)
            If s = "" Then s = "0"
        End If
        If (CalcStr & s).Replace(".", "").Length > MaxDigits Then Exit Sub
        CalcStr &= s
        ShowCalc()
    End Sub

    Private Sub DelKey()
        If CalcStr.Length > 0 Then CalcStr = CalcStr.Substring(0, CalcStr.Length - 1)
        ShowCalc()
    End Sub

    Private Sub ClrKey()
        CalcStr = ""
        ShowCalc()
    End Sub

    Private Sub EnterKey()
        ' Nothing entered returns Cancel, so the caller's box keeps its value.
        If CalcStr = "" Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            sekisan.CalcSng = Single.Parse(CalcStr, Globalization.CultureInfo.InvariantCulture)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub Button_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button5.Click, Button6.Click, Button7.Click, Button9.Click, Button10.Click, Button11.Click, Button12.Click, Button13.Click, Button14.Click, Button15.Click
        Dim Btn As Button = sender
        AddKey(Btn.Text)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        DelKey()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ClrKey()
    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        EnterKey()
    End Sub

    ''' <summary>
    ''' Keyboard entry: digits, the decimal point, Backspace/Delete (DEL), Home (CLR, as on the
    ''' breakdown's own pad), Enter and Escape. Taken here, before a pad button that has the focus
    ''' could take Enter as a click on itself.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.D0 To Keys.D9
                AddKey(CStr(CInt(keyData) - CInt(Keys.D0)))
            Case Keys.NumPad0 To Keys.NumPad9
                AddKey(CStr(CInt(keyData) - CInt(Keys.NumPad0)))
            Case Keys.Decimal, Keys.OemPeriod
                AddKey(".")
            Case Keys.Back, Keys.Delete
                DelKey()
            Case Keys.Home
                ClrKey()
            Case Keys.Enter
                EnterKey()
            Case Keys.Escape
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return True
    End Function
End Class
