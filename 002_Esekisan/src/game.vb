''' <summary>
''' A number-guessing game (menu ゲームをする): the program picks a number from 1 to 100 and answers
''' each guess with 大きい, 小さい or 正解 and the number of tries.
''' </summary>
Public Class game
    Dim Rnd As New Random
    ''' <summary>当てる数</summary>
    Dim Answer As Integer
    ''' <summary>今の数を当てるまでの回数</summary>
    Dim Count As Integer

    Private Sub game_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Answer = Rnd.Next(1, 101)
        Count = 0
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Num As Integer

        If Not Integer.TryParse(TextBox1.Text, Num) OrElse Num < 1 OrElse Num > 100 Then
            Label1.Text = "1から100までの数を入れてください"
        Else
            Count += 1
            If Num < Answer Then
                Label1.Text = Count & "回目：" & Num & "より大きい"
            ElseIf Num > Answer Then
                Label1.Text = Count & "回目：" & Num & "より小さい"
            Else
                ' A new number is picked so that the next guess starts a new game.
                Label1.Text = "正解！ " & Num & "です（" & Count & "回）" & vbCrLf & "次の数を選びました"
                Answer = Rnd.Next(1, 101)
                Count = 0
            End If
        End If

        TextBox1.SelectAll()
        TextBox1.Focus()
    End Sub

End Class
