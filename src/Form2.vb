''' <summary>
''' Result window. It tells the outcome kept in Form1's WL and lets the player start over.
''' </summary>
Public Class Form2

    Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "You " & Form1.WL
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Closing disposes this window, so the next Form2.Show() opens a fresh one that reads WL again.
        Form1.RestartGame()
        Me.Close()
    End Sub

End Class
