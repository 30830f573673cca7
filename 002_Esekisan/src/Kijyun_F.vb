''' <summary>
''' 基本計算設定. Utiwake_F fills the five boxes and Panel1 before ShowDialog and reads them back on
''' OK: TextBox1/2 with CSng, TextBox3/4 with CInt (and into the Single columns of 計算基準), TextBox5
''' with Integer.Parse (full-width characters, doubled to bytes), Panel1.BackColor into
''' My.Settings.Col1.
''' </summary>
Public Class Kijyun_F

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The caller converts without a Try, so each box must hold a number of the kind it
        ' converts to before OK is returned.
        Dim s As Single
        Dim n As Integer
        If Not Single.TryParse(TextBox1.Text, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Nothing, s) Then
            MsgBox("数量掛率には数値を入力してください")
            TextBox1.Focus()
            Exit Sub
        End If
        If Not Single.TryParse(TextBox2.Text, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Nothing, s) Then
            MsgBox("単価掛率には数値を入力してください")
            TextBox2.Focus()
            Exit Sub
        End If
        If Not Integer.TryParse(TextBox3.Text, Globalization.NumberStyles.Integer Or Globalization.NumberStyles.AllowThousands, Nothing, n) Then
            MsgBox("原価労務単価には整数を入力してください")
            TextBox3.Focus()
            Exit Sub
        End If
        If Not Integer.TryParse(TextBox4.Text, Globalization.NumberStyles.Integer Or Globalization.NumberStyles.AllowThousands, Nothing, n) Then
            MsgBox("提出労務単価には整数を入力してください")
            TextBox4.Focus()
            Exit Sub
        End If
        ' The caller doubles the count into ZaiMojiCnt, so it is kept well inside Integer range.
        If Not Integer.TryParse(TextBox5.Text, n) OrElse n < 1 OrElse n > 999 Then
            MsgBox("文字数には 1 から 999 までの整数を入力してください")
            TextBox5.Focus()
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Panel1_Click(sender As Object, e As EventArgs) Handles Panel1.Click
        ' The panel shows the colour that marks rows over the character limit; the caller saves it.
        ColorDialog1.Color = Panel1.BackColor
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Panel1.BackColor = ColorDialog1.Color
        End If
    End Sub
End Class
