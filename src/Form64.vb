''' <summary>
''' Clicking Button1 fades a scaled copy of PictureBox2's image into PictureBox1 from black to full
''' brightness. It then asks whether to continue: Yes shows Form62 with a white picture and sets
''' Form61.monsu to 1, while No closes Form61.
''' </summary>
Public Class Form64
    Declare Function timeGetTime Lib "winmm.dll" () As Integer
    ''' <summary>
    ''' Busy-waits for waittime milliseconds by timeGetTime, calling DoEvents each pass so the form
    ''' keeps repainting and handling input.
    ''' </summary>
    Private Sub Wait(ByVal waittime As Long)
        Dim timer As Long = timeGetTime()
        Do While (timeGetTime - timer < waittime)
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Keeps PictureBox1 the size of the form, which sets the size of the bitmaps jikou builds.
    ''' </summary>
    Private Sub form64_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        PictureBox1.Width = Me.Width
        PictureBox1.Height = Me.Height

    End Sub
    Sub jikou()
        Dim bmp1 As New Bitmap(PictureBox1.Width, PictureBox1.Height)

        Dim g1 As Graphics = Graphics.FromImage(bmp1)

        Dim bmp2 As New Bitmap(PictureBox1.Width, PictureBox1.Height)

        Dim g2 As Graphics = Graphics.FromImage(bmp2)

        ' Scales the source image once, so each fade step only recolors this copy.
        g2.DrawImage(PictureBox2.Image, 0, 0, PictureBox1.Width,
        PictureBox1.Height)

        Dim matrix As New Imaging.ColorMatrix()

        Dim rect As New Rectangle(0, 0, bmp2.Width, bmp2.Height)
        Dim imgAttr As New Imaging.ImageAttributes()

        ' 100 steps of 100 ms take about ten seconds; at i = 25, red, green and blue are
        ' multiplied by 0.25 while alpha stays 1.
        For i As Integer = 1 To 100
            matrix.Matrix00 = i / 100

            matrix.Matrix11 = i / 100

            matrix.Matrix22 = i / 100

            matrix.Matrix33 = 1
            matrix.Matrix44 = 1

            imgAttr.SetColorMatrix(matrix)

            g1.DrawImage(bmp2, rect, 0, 0, bmp2.Width, bmp2.Height,
            GraphicsUnit.Pixel, imgAttr)

            PictureBox1.Image = bmp1

            Wait(100)
        Next

        bmp2.Dispose()
        g2.Dispose()
        g1.Dispose()
        imgAttr.Dispose()

        Dim result As DialogResult = MessageBox.Show("・続ける時は，「はい」を" & vbLf &
    "　ただし，記録は消去されます。" & vbLf & vbLf &
    "・終了するときは「いいえ」を" & vbLf &
    "　ただし，関係のフォームは全てクローズされます。",
    "", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If result = DialogResult.Yes Then

            Form62.Show()

            Dim bmp As New Bitmap(Form62.PictureBox1.Width,
            Form62.PictureBox1.Height)


            Dim g As Graphics = Graphics.FromImage(bmp)

            g.FillRectangle(Brushes.White, 0, 0,
            Form62.PictureBox1.Width,
            Form62.PictureBox1.Height)

            Form62.PictureBox1.Image = bmp

            g.Dispose()

            Form61.monsu = 1

        ElseIf result = DialogResult.No Then

            Form61.Close()

        End If


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        jikou()
    End Sub
End Class
