''' <summary>
''' The start menu: one button for each window that no other form opens.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Each menu button shows a form's default instance, so clicking a button again brings back the
    ''' same window rather than a new one.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form17.Show()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form46.Show()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Form11.Show()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Form31.Show()
    End Sub

    ''' <summary>
    ''' Button7 opens two windows at once, Form51 and Form45; MenuTests checks that Form45 is
    ''' visible after this click.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Form51.Show()
        Form45.Show()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Button8 pairs Form61 with Form65 in the same way.
        Form61.Show()
        Form65.Show()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Form41.Show()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Form21.Show()
    End Sub
End Class
