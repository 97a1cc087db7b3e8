''' <summary>
''' Renders, as bitmaps, a worked explanation with square roots: the load handler draws a one-line
''' heading into PictureBox2, and Button1 builds nine lines of text and radicals into PictureBox1.
''' Every line is composed on the shared 1000x400 canvas rutovas through ggb: the strip is cleared,
''' text is drawn with DrawString, and radicals come from helper functions. Each helper first draws
''' its expression on the scratch bitmap mgaa, stamps that at (itix, itiy) on rutovas, and returns
''' an estimated width the caller adds to its x cursor. That width assumes about 27 pixels per
''' character. Once a line is finished, the caller scales the canvas into the output bitmap, so each
''' line must be complete before the next clear.
''' </summary>
Public Class Form17
    Dim rutovas As New Bitmap(1000, 400)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    Dim mgaa As New Bitmap(1000, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Receives mgaa stretched to double height by rutobunkakko, so a fraction fits under a radical
    ''' sign twice the normal size.
    ''' </summary>
    Dim mgbb As New Bitmap(1000, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    Dim fnt3 As New Font("ＭＳ Ｐゴシック", 18)
    Dim rutopen As New Pen(Color.Black, 4)
    ''' <summary>
    ''' The order matters because all rows share one canvas: clear rows 0-100, draw the row, copy it
    ''' into bb, then reuse the canvas. The row's y offset in bb sets the line spacing.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim bb As New Bitmap(450, 500) '450x500
        Dim gbb As Graphics = Graphics.FromImage(bb)
        gbb.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)
        Dim ichix As Integer
        Dim ichix2 As Integer
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("a＞0，b＞0とすると", fnbig, Brushes.Black, 0, 0)
        ' The 1000x400 canvas is squeezed into 350x200, which scales it by 0.35 across and 0.5
        ' down, so a 100-pixel-high strip takes up 50 pixels in bb.
        gbb.DrawImage(rutovas, 0, 0, 350, 200)
        '1到目
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("(", fnbig, Brushes.Black, 0, 0)
        ' Trace: ruto(20,0,"a") returns 38+27+10=75, so ichix=95 and "+" lands at 105.
        ' ruto(140,0,"b") also returns 75, so ichix=75+40+95+10=220 and ")" is drawn at 220.
        ichix = ruto(20, 0, "a") + 20
        ggb.DrawString("+", fnbig, Brushes.Black, ichix + 10, 0)
        ichix = ruto(ichix + 45, 0, "b") + 40 + ichix + 10
        ggb.DrawString(")", fnbig, Brushes.Black, ichix, 0)
        ggb.DrawString("2", fnsisu, Brushes.Black, ichix + 25, 0)
        ggb.DrawString("=", fnbig, Brushes.Black, ichix + 50, 0)
        ' rutokakko returns a width relative to its start, so the old cursor is added back in; for
        ' "a" with exponent 2 that width is 38+27+65=130.
        ichix = rutokakko(ichix + 80, 0, 1, "a", 2) + ichix + 80
        ggb.DrawString("+2", fnbig, Brushes.Black, ichix, 0)
        ichix = ruto(ichix + 60, 0, "ab") + ichix + 60
        ggb.DrawString("+", fnbig, Brushes.Black, ichix, 0)
        rutokakko(ichix + 30, 0, 1, "b", 2)
        gbb.DrawImage(rutovas, 0, 40, 350, 200)
        '2到目
        ichix = 270
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("=a+b+2", fnbig, Brushes.Black, ichix, 0)
        ruto(ichix + 165, 0, "ab")
        gbb.DrawImage(rutovas, 0, 80, 350, 200)
        '3到目
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("また，", fnbig, Brushes.Black, 0, 0)
        gbb.DrawImage(rutovas, 0, 120, 350, 200)
        '4到目
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ichix = rutokakko(0, 0, 1, "a+b", 2) + 10
        ggb.DrawString("=a+b　よって，異なる　", fnbig, Brushes.Black, ichix, 0)
        gbb.DrawImage(rutovas, 0, 160, 350, 200)
        '5到目
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("例", fnbig, Brushes.Black, 0, 0)
        gbb.DrawImage(rutovas, 0, 240, 350, 200)
        '6到目
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ichix = ruto(0, 0, "9")
        ggb.DrawString("+", fnbig, Brushes.Black, ichix + 10, 0)
        ichix = ruto(ichix + 45, 0, "16") + 40 + ichix + 10
        ggb.DrawString("=3+4=7", fnbig, Brushes.Black, ichix + 10, 0)
        gbb.DrawImage(rutovas, 0, 280, 350, 200)
        '7到目
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("また，", fnbig, Brushes.Black, 0, 0)
        ichix = ruto(150, 0, "9+16")
        ggb.DrawString("=", fnbig, Brushes.Black, ichix + 160, 0)
        ichix = ruto(ichix + 190, 0, "25") + ichix
        ggb.DrawString("=5", fnbig, Brushes.Black, ichix + 210, 0)
        gbb.DrawImage(rutovas, 0, 320, 350, 200)
        '8到目
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ggb.DrawString("よって，", fnbig, Brushes.Black, 0, 0)
        gbb.DrawImage(rutovas, 0, 400, 350, 200)
        '9到目
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ichix = ruto(100, 0, "a") + 10
        ggb.DrawString("+", fnbig, Brushes.Black, ichix + 100, 0)
        ' ichix2 holds only the width of the second radical plus a gap, so later positions add
        ' ichix and ichix2 together.
        ichix2 = ruto(ichix + 150, 0, "b") + 60
        ggb.DrawString("=", fnbig, Brushes.Black, ichix + ichix2 + 100, 0)
        ichix = ruto(ichix + ichix2 + 150, 0, "a+b") + ichix + ichix2 + 150
        ggb.DrawString("は成り立たない。", fnbig, Brushes.Black, ichix + 100, 0)
        gbb.DrawImage(rutovas, 0, 440, 350, 200)
        gbb.Dispose()
        ' Releases the bitmap from the previous click before replacing it, so repeated clicks do
        ' not pile up GDI+ images.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = bb
    End Sub
    '普通の分割
    Function rutobunkakko(itix As Integer, itiy As Integer, fugoa As Integer, usn As String, ssn As String, sisu As Integer) As Integer
        Dim sumic As Integer
        Dim sumif As Integer
        Dim ichif As Integer
        Dim lsn As String
        ' The longer string sets the radical and bar lengths; when both have the same length, ssn
        ' is used.
        If usn.Length > ssn.Length Then
            lsn = usn
        Else
            lsn = ssn
        End If
        If ssn = "" And usn = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        If fugoa = -1 Then

            g.DrawString("(  √", fnbig, Brushes.Black, 0, 0)
            ichif = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            ichif = -2
        End If
        sumic = 38 + 27 * lsn.Length + 17 + 20 + ichif
        g.DrawString(")", fnbig, Brushes.Black, sumic, 0)
        gb.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        gb.DrawImage(mgaa, New Rectangle(0, 0, 350, 160), New Rectangle(0, 0, 350, 80), GraphicsUnit.Pixel)
        If fugoa = -1 Then
            gb.DrawString("-", fnbig, Brushes.Black, 20, 25)
        End If
        ' Whites out part of the stretched top of the radical so the new overbar at y=5 can be
        ' drawn cleanly.
        gb.FillRectangle(Brushes.White, 56 + ichif, 0, 45, 20)
        gb.DrawLine(rutopen, 53 + ichif, 5, 27 * lsn.Length + 78 + ichif, 5)
        gb.DrawLine(rutopen, 60 + ichif, 54, 27 * lsn.Length + 75 + ichif, 54)
        ' This half-width offset centres the shorter of numerator and denominator. The Double
        ' result is rounded when stored, so a length difference of 1 gives 13.5, which becomes 14.
        sumif = Math.Abs(usn.Length - ssn.Length) * 27 / 2
        If usn.Length > ssn.Length Then
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + ichif, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + sumif + ichif, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + sumif + ichif, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + ichif, 50)
        End If
        If sisu > 1 Then
            ' Relies on the implicit Integer-to-String conversion so the exponent is printed in
            ' the smaller font.
            gb.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * lsn.Length + 55 + ichif, 0)
            sumic = 38 + 27 * lsn.Length + 60 + ichif
        Else
            sumic = 38 + 27 * lsn.Length + 53 + ichif
        End If

        ggb.DrawImage(mgbb, itix, itiy)
        Return sumic
    End Function
    Private Sub Form17_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bb2 As New Bitmap(450, 500) '450x500
        Dim gbb2 As Graphics = Graphics.FromImage(bb2)
        Dim ichix As Integer
        Dim iti2 As Integer
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 100)
        ichix = ruto(0, 0, "a") + 10
        ggb.DrawString("+", fnbig, Brushes.Black, ichix, 0)
        iti2 = ruto(ichix + 50, 0, "b") + 60
        ggb.DrawString("=", fnbig, Brushes.Black, ichix + iti2, 0)
        ruto(ichix + iti2 + 50, 0, "a+b")
        ggb.DrawString("でない", fnbig, Brushes.Black, ichix + iti2 + 240, 0)
        ' Drawing into 400x300 scales the canvas by 0.4 across and 0.75 down.
        gbb2.DrawImage(rutovas, 0, 0, 400, 300)
        PictureBox2.Image = bb2
    End Sub
    '√
    Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        If sn = "" Then Return 0
        ' Clears the full scratch width, because mgaa is stamped whole and leftovers from the
        ' previous expression would otherwise show.
        g.FillRectangle(Brushes.White, 0, 0, 1000, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        Dim sumi As Integer = 38 + 27 * sn.Length + 10
        Return sumi
    End Function
    ''' <summary>
    ''' Draws (√sn1×√sn2)^sisu. Trace with sn1="2", sn2="3", sisu=2: ichi=87, then 159, and
    ''' ichi2=186, so the function returns 271. It returns 0 if either string is empty.
    ''' </summary>
    Function rutokakko3(itix As Integer, itiy As Integer, sn1 As String, sn2 As String, sisu As Integer) As Integer
        If sn1 = "" Or sn2 = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 1000, 80)
        g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn1, fnbig, Brushes.Black, 53, 0)
        g.DrawLine(rutopen, 58, 5, 27 * sn1.Length + 73, 5)
        Dim ichi As Integer = 27 * sn1.Length + 60
        g.DrawString("×√", fnbig, Brushes.Black, ichi, 0)
        g.DrawString(sn2, fnbig, Brushes.Black, ichi + 90, 0)
        ichi = ichi + 72
        Dim ichi2 As Integer = 27 * sn2.Length + ichi
        g.DrawLine(rutopen, ichi + 16, 5, ichi2 + 38, 5)

        g.DrawString(")", fnbig, Brushes.Black, ichi2 + 35, 0)
        If sisu < 2 Then
            ichi2 = ichi2 + 65
        Else
            g.DrawString(sisu, fnsisu, Brushes.Black, ichi2 + 60, 0)
            ichi2 = ichi2 + 85
        End If
        ggb.DrawImage(mgaa, itix, itiy)
        Return ichi2
    End Function

    ''' <summary>
    ''' Draws (√sn)^sisu, or (-√sn)^sisu when fugoa is -1. In that case every later x position
    ''' shifts right by 30 to leave room for the minus sign.
    ''' </summary>
    Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        If sn = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 1000, 80)
        Dim minus As Integer
        If fugoa = -1 Then
            g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
            minus = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            minus = 0
        End If

        g.DrawString(sn, fnbig, Brushes.Black, 53 + minus, 0)
        g.DrawLine(rutopen, 58 + minus, 5, 27 * sn.Length + 73 + minus, 5)
        g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + minus, 0)
        Dim ichi As Integer
        If sisu > 1 Then
            g.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + minus, 0)
            ichi = 38 + 27 * sn.Length + 65 + minus
        Else
            ichi = 38 + 27 * sn.Length + 45 + minus
        End If

        ggb.DrawImage(mgaa, itix, itiy)
        Return ichi
    End Function
    ''' <summary>
    ''' Draws √ over ssn, with an optional small exponent and "×nsn" under the same bar. hs.Length
    ''' counts the "×" sign, so the bar and the returned width grow by one extra character.
    ''' </summary>
    Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        If ssn = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        Dim gojou As Integer
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)
        Dim hs As String
        Dim ichi As Integer
        If sisu > 1 Then
            ichi = 21
            g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6)
        Else
            ichi = 0
        End If
        If nsn = "" Then
            hs = ""
            ' An empty nsn replaces the exponent offset of 21 with -10. For ssn="a" the function
            ' then returns 38+0+34-10+27=89.
            ichi = -10
        Else
            hs = "×" & nsn
        End If
        g.DrawString(hs, fnbig, Brushes.Black, 27 * ssn.Length + 38 + ichi, 0)
        g.DrawLine(rutopen, 38, 5, 27 * hs.Length + 82 + ichi + 27 * ssn.Length, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        gojou = 38 + 27 * hs.Length + 34 + ichi + 27 * ssn.Length
        Return gojou

    End Function
End Class
