''' <summary>
''' Explains that a root can be treated like a letter, so like terms are added and subtracted by
''' the same rule as letters.
''' </summary>
Public Class Form16
    ''' <summary>
    ''' rutovas holds one formula line; each line clears its top 100 rows, draws, and is copied
    ''' scaled into the result before the next line clears it.
    ''' </summary>
    Dim rutovas As New Bitmap(1000, 400)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    Dim mgaa As New Bitmap(1000, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim rutopen As New Pen(Color.Black, 4)
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Each 1000x400 line is scaled to 350x200, as in Form17, and placed 40 below the last.
        Dim bb As New Bitmap(450, 330)
        Dim gbb As Graphics = Graphics.FromImage(bb)
        gbb.FillRectangle(Brushes.White, 0, 0, 450, 330)
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("根号を文字とみなすことができるので，", fnbig, Brushes.Black, 0, 0)
        gbb.DrawImage(rutovas, 0, 0, 350, 200)
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("文字の加法減法と同じ規則で計算する。", fnbig, Brushes.Black, 0, 0)
        gbb.DrawImage(rutovas, 0, 40, 350, 200)
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("2a+3a=(2+3)a=5a　だから，", fnbig, Brushes.Black, 0, 0)
        gbb.DrawImage(rutovas, 0, 120, 350, 200)
        rei("2", "+", "3", "3", "5")
        gbb.DrawImage(rutovas, 0, 160, 350, 200)
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("減法も同じように，", fnbig, Brushes.Black, 0, 0)
        gbb.DrawImage(rutovas, 0, 240, 350, 200)
        rei("5", "-", "2", "2", "3")
        gbb.DrawImage(rutovas, 0, 280, 350, 200)
        PictureBox1.Image = bb
    End Sub
    ''' <summary>
    ''' Draws the line "a√r op b√r=(a op b)√r=c√r"; each piece starts where the one before it ends.
    ''' </summary>
    Sub rei(a As String, op As String, b As String, r As String, c As String)
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        Dim ichix As Integer = moji(0, a)
        ichix += ruto(ichix, 0, r)
        ichix += moji(ichix, op & b)
        ichix += ruto(ichix, 0, r)
        ichix += moji(ichix, "=(" & a & op & b & ")")
        ichix += ruto(ichix, 0, r)
        ichix += moji(ichix, "=" & c)
        ruto(ichix, 0, r)
    End Sub
    ''' <summary>
    ''' Draws plain text and returns the width it used: about 27 pixels a character in fnbig, and
    ''' 10 for the space DrawString leaves before the first one.
    ''' </summary>
    Function moji(itix As Integer, sn As String) As Integer
        ggb.DrawString(sn, fnbig, Brushes.Black, itix, 0)
        Return 27 * sn.Length + 10
    End Function
    '√
    Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        If sn = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 1000, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        Return 38 + 27 * sn.Length + 10
    End Function
End Class
