''' <summary>
''' When the form loads, it asks whether to continue. Yes shows Form42, replaces its picture with a
''' blank white bitmap and resets Form41.monsu to 1. No closes Form41. In both cases this form then
''' closes itself, so it serves only as this prompt.
''' </summary>
Public Class Form44
    Private Sub Form44_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim result As DialogResult = MessageBox.Show("・続ける時は，「はい」を" & vbLf &
                                                     "　ただし，記録は消去されます。" & vbLf &
                                                     vbLf &
                                                     "・終了するときは「いいえ」を" & vbLf &
                                                     "　ただし，関係のフォームは全てクローズされます。",
        "",
        MessageBoxButtons.YesNo,
        MessageBoxIcon.Information)

        If result = DialogResult.Yes Then
            'メッセージボックスで、"はい"を選択
            Form42.Show()

            'Form42のPictureBox1の表示をクリアする
            Dim canvas As New Bitmap(Form42.PictureBox1.Width, Form42.PictureBox1.Height)
            ' The bitmap stays on as the PictureBox image, so only the Graphics used to paint it
            ' white is disposed afterwards.
            Dim g As Graphics = Graphics.FromImage(canvas)
            g.FillRectangle(Brushes.White, 0, 0, Form42.PictureBox1.Width, Form42.PictureBox1.Height)
            Form42.PictureBox1.Image = canvas
            g.Dispose()
            ' The record starts again, so the next problem goes into the first cell.
            Form41.monsu = 1

        ElseIf result = DialogResult.No Then
            'メッセージボックスで、"いいえ"を選択
            'Form41をクローズする
            Form41.Close()
        End If
        Me.Close()
    End Sub
End Class
