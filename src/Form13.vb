''' <summary>
''' Draws square-root expressions as bitmaps from values another form computed and shows them in
''' picture boxes. Each drawing helper paints one radical form (plain, product, squared, bracketed
''' or fraction) onto a scratch bitmap, mgaa for one line or mgbb for two. It then stamps that onto
''' the staging bitmap rutovas at the caller's position and returns an estimated pixel width, so the
''' next piece can be placed to its right. Widths follow a fixed model of 38 px for the radical sign
''' plus 27 px per character in the 40-point font. Button1_Click builds two rows this way and copies
''' each, scaled, onto canvas, which PictureBox1 then shows. Every helper reuses the same scratch
''' bitmaps, so each one clears or fully overwrites its scratch before drawing.
''' </summary>
Public Class Form13
    ''' <summary>
    ''' Output image shown in PictureBox1; each finished row of rutovas is copied into it scaled
    ''' down.
    ''' </summary>
    Public canvas As New Bitmap(490, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Staging bitmap: helpers stamp their radicals here through ggb, and callers blank its top
    ''' band before composing a new row.
    ''' </summary>
    Dim rutovas As New Bitmap(490, 400)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)

    ''' <summary>
    ''' One-line scratch for a single radical, shared by most helpers and stretched into mgbb by
    ''' rutobun and rutobunkakko.
    ''' </summary>
    Dim mgaa As New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)

    ''' <summary>
    ''' Two-line scratch for fractions, with the numerator near y 0 and the denominator near y 50 to
    ''' 56.
    ''' </summary>
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)

    ''' <summary>
    ''' Thumbnail of the image taken from Form11, shown in PictureBox2.
    ''' </summary>
    Dim img13 As New Bitmap(214, 57)
    Dim g13 As Graphics = Graphics.FromImage(img13)

    ''' <summary>
    ''' Main font; all width arithmetic assumes about 27 px per character in it, with fnsisu used
    ''' for small exponents.
    ''' </summary>
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    ''' <summary>
    ''' 4 px pen for radical overbars and fraction bars.
    ''' </summary>
    Dim rutopen As New Pen(Color.Black, 4)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 20)
    Dim fnt3 As New Font("ＭＳ Ｐゴシック", 18)


    Dim sosu(26) As Integer
    Dim rnd As New Random
    Dim fatai As Integer
    ''' <summary>
    ''' Copies Form11's picture into a new bitmap and draws it at 300 by 60 into the 214 by 57
    ''' thumbnail, so its right and bottom edges fall outside and are cut off.
    ''' </summary>
    Private Sub Form13_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim canv As Image = Form11.PictureBox1.Image
        Dim rutoimg As New Bitmap(canv)

        g13.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g13.DrawImage(rutoimg, 0, 0, 300, 60)
        PictureBox2.Image = img13
        Label1.Text = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fa1 As Integer = Form11.fa1
        Dim fa2 As Integer = Form11.fa2
        Dim ba1 As Integer = Form11.ba1
        Dim f1 As String = Form11.f1
        Dim f2 As String = Form11.f2
        Dim b1 As String = Form11.b1
        Dim nakast As String = Form11.nakast
        Dim kota1st As String = Form11.kota1st

        ' Normalizes the signs so the bracket always shows explicit numbers: an empty f1 becomes
        ' 1, a bare minus becomes -1, and a bare sign in f2 gets a 1 after it.
        If f1 = "" Then f1 = "1"
        If f1 = "-" Then f1 = "-1"
        If f2 = "+" Then f2 = "+1"
        If f2 = "-" Then f2 = "-1"

        ' Blanks the top 160 px band of the staging bitmap first, because ruto only paints over
        ' the area it covers.
        ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
        Dim saa As String = "(" + f1 + f2 + ")"
        ggb.DrawString(saa, fnbig, Brushes.Black, 0, 0)
        ' Bracket width estimate: 27 px per character less 22 for the narrower parentheses. For
        ' example, (2+3) gives 5*27-22 = 113, so the radical of b1 starts at 121.
        Dim waa As Integer = saa.Length * 27 - 22

        Dim px As Integer = ruto(waa + 8, 0, b1)

        ' Shrinks the whole 490 by 400 staging bitmap into a 350 by 250 area, so the row lands at
        ' y 15 on canvas.
        gg.DrawImage(rutovas, 0, 15, 350, 250)
        Label1.Text = "="

        ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
        ggb.DrawString(nakast, fnbig, Brushes.Black, 0, 0)
        ' Answer row: the coefficient nakast followed by the radical of b1; the cases below redraw
        ' it when the coefficient is 1, -1 or 0.
        Dim waansa As Integer = nakast.Length * 27
        Dim pxrub As Integer = ruto(waansa + 8, 0, b1)

        ' A coefficient of 1 is omitted, and the radical alone is drawn from x 0.
        If nakast = "1" Then
            ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
            ruto(0, 0, b1)
        End If
        ' For -1 only the minus sign is kept, with the radical placed 30 px after it.
        If nakast = "-1" Then
            ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
            ggb.DrawString("-", fnbig, Brushes.Black, 0, 0)
            pxrub = ruto(30, 0, b1)
        End If
        ' For 0 the whole term is just 0, with no radical.
        If nakast = "0" Then
            ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
            ggb.DrawString("0", fnbig, Brushes.Black, 0, 0)
        End If

        ' The second row goes 55 px lower on canvas than the first.
        gg.DrawImage(rutovas, 0, 70, 350, 250)

        PictureBox1.Image = canvas


    End Sub
    ''' <summary>
    ''' Draws the sample identity √a × √b = √ab into the staging bitmap, placing each piece from the
    ''' widths ruto returns. It then copies the result into a local bitmap and blanks the staging
    ''' area again.
    ''' </summary>
    Sub jyouhou()
        Dim mgcc As New Bitmap(200, 100)
        Dim ggc As Graphics = Graphics.FromImage(mgcc)
        ggb.FillRectangle(Brushes.White, 0, 0, 150, 100)
        Dim px As Integer = ruto(0, 0, "a")
        ggb.DrawString("×", fnbig, Brushes.Black, px, 0)
        Dim pxa As Integer = ruto(px + 50, 0, "b")
        ggb.DrawString("=", fnbig, Brushes.Black, px + pxa + 80, 0)
        Dim pxb As Integer = ruto(px + pxa + 120, 0, "ab")

        ggc.DrawImage(rutovas, 5, 5, 150, 220)
        ggc.FillRectangle(Brushes.Blue, 135, 0, 140, 60)
        ggb.FillRectangle(Brushes.White, 0, 0, 450, 100)
    End Sub
    ''' <summary>
    ''' Counts occurrences by removing them and comparing lengths, e.g. 1＋2＋3 with ＋ gives 5 - 3 =
    ''' 2; a search string longer than one character yields the count times its length.
    ''' </summary>
    Function countchar(ss As String, ssc As String) As Integer
        Dim ss2 As String = ss.Replace(ssc, "")
        countchar = ss.Length - ss2.Length
    End Function
    ''' <summary>
    ''' Estimates an expression's drawn width by character class: ×, ÷ and full-width ＋ take 31 px,
    ''' minus and parentheses 18, half-width space 15, full-width space 40, anything else 30, plus a
    ''' 7 px margin. For (2) that is 2*18 + 30 + 7 = 73.
    ''' </summary>
    Function dotsu(sss As String) As Integer
        Dim kakek As Integer = countchar(sss, "×")
        Dim waroki As Integer = countchar(sss, "÷")
        Dim tasub As Integer = countchar(sss, "＋")
        Dim keisu As Integer = kakek + waroki + tasub
        Dim hugor As Integer = countchar(sss, "-")
        Dim kakkoa As Integer = countchar(sss, "(")
        Dim kakkob As Integer = countchar(sss, ")")
        Dim hugosu As Integer = hugor + kakkoa + kakkob
        Dim hankk As Integer = countchar(sss, " ")
        Dim zenkk As Integer = countchar(sss, "　")
        Dim mozi As Integer = sss.Length - keisu - hugosu - hankk - zenkk
        dotsu = mozi * 30 + keisu * 31 + hugosu * 18 + hankk * 15 + zenkk * 40 + 7
    End Function

    ''' <summary>
    ''' Draws a squared radical, √sn or √(-sn) when fugo is -1, with a small 2 after it, and returns
    ''' its width; an empty sn draws nothing and returns 0.
    ''' </summary>
    Function rutonaka2(itix As Integer, itiy As Integer, fugo As Integer, sn As String) As Integer
        If sn = "" Then
            rutonaka2 = 0
            Exit Function
        End If

        Dim sn2 As Integer = countchar(sn, "＋")

        Dim sst As String
        Dim hosei As Integer
        ' hosei shifts the exponent, the overbar end and the returned width: -4 for the bracketed
        ' form and 14 otherwise. For sn 3 and fugo -1, sst is (-3), so the width is 38 + 4*27 + 11
        ' - 4 = 153.
        If fugo = -1 Then
            sst = "(" + "-" + sn + ")"
            hosei = -4
        Else
            sst = sn
            hosei = 14
        End If

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sst, fnbig, Brushes.Black, 38, 0)
        g.DrawString("2", fnsisu, Brushes.Black, 27 * sst.Length + 38 - 8 + hosei, 6)
        g.DrawLine(rutopen, 38, 5, 27 * sst.Length + 20 + 38 + hosei, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        rutonaka2 = 38 + 27 * sst.Length + 11 + hosei
    End Function
    ''' <summary>
    ''' Draws a fraction of two radicals, √usn over √ssn, and returns the longer one's width plus
    ''' 20; if either part is empty, nothing is drawn and 0 is returned.
    ''' </summary>
    Function rutobun2(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        If usn = "" Or ssn = "" Then rutobun2 = 0 : Exit Function
        Dim sn3 As Integer
        Dim sact As String
        If usn.Length > ssn.Length Then
            sact = usn
        Else
            sact = ssn
        End If
        ' Half the length difference in pixels, used to centre the shorter radical against the
        ' longer one. The division yields a Double, which VB rounds half to even on assignment:
        ' lengths 2 and 1 give 13.5, stored as 14.
        sn3 = Math.Abs(usn.Length - ssn.Length) * 27 / 2

        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        If usn.Length > ssn.Length Then
            gb.DrawString("√", fnbig, Brushes.Black, 0, 0)
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 1)
            gb.DrawLine(rutopen, 38, 5, 27 * usn.Length + 20 + 38, 5)
            gb.DrawString("√", fnbig, Brushes.Black, sn3, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38 + sn3, 56)
            gb.DrawLine(rutopen, 38 + sn3, 60, 27 * ssn.Length + 20 + 38 + sn3, 60)
        Else
            gb.DrawString("√", fnbig, Brushes.Black, sn3, 0)
            gb.DrawString(usn, fnbig, Brushes.Black, 38 + sn3, 1)
            gb.DrawLine(rutopen, 38 + sn3, 5, 27 * usn.Length + 20 + 38 + sn3, 5)
            gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
            gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)
        End If

        ' Fraction bar between the two rows, 10 px longer than the longer radical's overbar.
        gb.DrawLine(rutopen, 5, 53, 27 * sact.Length + 20 + 38 + 10, 53)
        ggb.DrawImage(mgbb, itix, itiy)
        rutobun2 = 38 + 27 * sact.Length + 20
    End Function

    ''' <summary>
    ''' Draws √ssn, optionally a small 2 when sisu exceeds 1, then ×nsn, all under one overbar, and
    ''' returns the width. An empty nsn drops the product and pulls the width in by 10 px, replacing
    ''' the exponent offset.
    ''' </summary>
    Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        If ssn = "" Then rutosoto = 0 : Exit Function

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)
        Dim nsn2 As String
        Dim sisux As Integer
        If sisu > 1 Then
            Dim sisux1 As Integer = 7
            g.DrawString("2", fnsisu, Brushes.Black, 27 * ssn.Length + 38 + sisux1, 6)
            sisux = sisux1
        Else
            sisux = 0
        End If
        If nsn = "" Then
            nsn2 = ""
            sisux = -10
        Else
            nsn2 = "×" + nsn
        End If
        g.DrawString(nsn2, fnbig, Brushes.Black, 27 * ssn.Length + 38 + sisux, 0)
        g.DrawLine(rutopen, 38, 5, 27 * nsn2.Length + 82 + sisux + 27 * ssn.Length, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ' Example: ssn 2, nsn 3 and sisu 1 give nsn2 ×3 and a width of 38 + 54 + 34 + 0 + 27 =
        ' 153.
        rutosoto = 38 + 27 * nsn2.Length + 34 + sisux + 27 * ssn.Length
    End Function
    ''' <summary>
    ''' Draws the product √(nsn×ssn) in one radical, with a small 2 after it when sisu exceeds 1;
    ''' returns 0 if either factor is empty.
    ''' </summary>
    Function rutosoto2(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        If nsn = "" Or ssn = "" Then rutosoto2 = 0 : Exit Function

        Dim sn2 As String = nsn + "×" + ssn
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn2, fnbig, Brushes.Black, 38, 0)
        Dim sisux As Integer
        If sisu > 1 Then
            Dim sisux1 As Integer = 7
            g.DrawString("2", fnsisu, Brushes.Black, 27 * sn2.Length + 20 + 38 + 7 + sisux1, 6)
            sisux = sisux1
        Else
            sisux = 0
        End If

        g.DrawLine(rutopen, 38, 5, 27 * sn2.Length + 20 + 38 + 18 + 10 + sisux, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ' Width is 38 + 27 per character + 38, plus 7 with the exponent; 2×3 gives 38 + 81 + 38 =
        ' 157.
        rutosoto2 = 38 + 27 * sn2.Length + 10 + 18 + 10 + sisux
    End Function
    ''' <summary>
    ''' Three-factor product under one radical; any empty factor gives 0 and no drawing, otherwise
    ''' the width is 38 + 27 per character + 60.
    ''' </summary>
    Function ruto3(itix As Integer, itiy As Integer, sn1 As String, sn2 As String, sn3 As String) As Integer
        If sn1 = "" Or sn2 = "" Or sn3 = "" Then ruto3 = 0 : Exit Function
        Dim snkei As String = sn1 + "×" + sn2 + "×" + sn3
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(snkei, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * snkei.Length + 30 + 76, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ruto3 = 38 + 27 * snkei.Length + 10 + 28 + 22
    End Function
    ''' <summary>
    ''' Basic building block: stamps √sn at (itix, itiy) and returns 38 + 27 per character + 10,
    ''' e.g. 75 for a one-digit radicand. An empty sn draws nothing and returns 0.
    ''' </summary>
    Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        If sn = "" Then ruto = 0 : Exit Function
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ruto = 38 + 27 * sn.Length + 10
    End Function

    ''' <summary>
    ''' Draws a bracketed radical, (√sn) or (-√sn), with sisu as a small exponent after the bracket
    ''' when it exceeds 1, and returns the width. For the minus form, foi shifts everything 30 px
    ''' right.
    ''' </summary>
    Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        If sn = "" Then rutokakko = 0 : Exit Function
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        Dim foi As Integer
        If fugoa = -1 Then
            g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
            foi = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            foi = 0
        End If

        g.DrawString(sn, fnbig, Brushes.Black, 53 + foi, 0)
        g.DrawLine(rutopen, 58 + foi, 5, 27 * sn.Length + 73 + foi, 5)
        g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + foi, 0)
        Dim pxa As Integer
        If sisu > 1 Then
            ' sisu is drawn as its own number, unlike the fixed 2 of the other helpers, and adds
            ' 20 px to the width.
            g.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + foi, 0)
            pxa = 38 + 27 * sn.Length + 65 + foi
        Else
            pxa = 38 + 27 * sn.Length + 45 + foi
        End If

        ggb.DrawImage(mgaa, itix, itiy)
        rutokakko = pxa
    End Function

    ''' <summary>
    ''' Draws a fraction under one tall radical. It stretches mgaa to double height into mgbb, which
    ''' overwrites all of mgbb, so no separate clear is needed. It then patches over the stretched
    ''' top, draws the overbar and fraction bar at normal thickness, and writes the numerator and
    ''' denominator, centring the shorter. Only both parts empty returns 0; one empty part still
    ''' draws.
    ''' </summary>
    Function rutobun(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim sn3 As Integer
        Dim sact As String
        If usn.Length > ssn.Length Then
            sact = usn
        Else
            sact = ssn
        End If
        If ssn = "" And usn = "" Then
            rutobun = 0
            Exit Function
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        gb.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        gb.DrawImage(mgaa, 0, 0, 350, 160)
        gb.FillRectangle(Brushes.White, 38, 0, 45, 20)
        gb.DrawLine(rutopen, 35, 5, 27 * sact.Length + 20 + 38, 5)
        gb.DrawLine(rutopen, 40, 54, 27 * sact.Length + 20 + 35, 54)
        sn3 = Math.Abs(usn.Length - ssn.Length) * 27 / 2

        If usn.Length > ssn.Length Then
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38 + sn3, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 38 + sn3, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 50)
        End If

        ggb.DrawImage(mgbb, itix, itiy)
        rutobun = 38 + 27 * sact.Length + 15
    End Function

    ''' <summary>
    ''' Works like rutobun but wrapped in brackets, with a minus when fugoa is -1 and sisu as an
    ''' exponent when above 1. The brackets are drawn into mgaa before stretching, so they grow to
    ''' the fraction's height, while the minus is drawn afterwards at normal size, halfway down.
    ''' </summary>
    Function rutobunkakko(itix As Integer, itiy As Integer, fugoa As Integer, usn As String, ssn As String, sisu As Integer) As Integer
        Dim sn3 As Integer
        Dim sact As String
        If usn.Length > ssn.Length Then
            sact = usn
        Else
            sact = ssn
        End If
        If ssn = "" And usn = "" Then
            rutobunkakko = 0
            Exit Function
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        Dim foi As Integer
        If fugoa = -1 Then
            g.DrawString("(  √", fnbig, Brushes.Black, 0, 0)
            foi = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            foi = -2
        End If
        ' Closing bracket position; with foi -2 and a one-character fraction, it is 38 + 27 + 37 -
        ' 2 = 100.
        Dim pxa As Integer = 38 + 27 * sact.Length + 17 + 20 + foi
        g.DrawString(")", fnbig, Brushes.Black, pxa, 0)
        gb.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        gb.DrawImage(mgaa, 0, 0, 350, 160)
        If fugoa = -1 Then
            gb.DrawString("-", fnbig, Brushes.Black, 20, 25)
        End If
        gb.FillRectangle(Brushes.White, 56 + foi, 0, 45, 20)
        gb.DrawLine(rutopen, 53 + foi, 5, 27 * sact.Length + 78 + foi, 5)
        gb.DrawLine(rutopen, 60 + foi, 54, 27 * sact.Length + 75 + foi, 54)
        sn3 = Math.Abs(usn.Length - ssn.Length) * 27 / 2

        If usn.Length > ssn.Length Then
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + foi, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + sn3 + foi, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + sn3 + foi, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + foi, 50)
        End If
        ' The returned width is recomputed as the bracket position plus 16, or plus 23 with an
        ' exponent.
        If sisu > 1 Then
            gb.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * sact.Length + 55 + foi, 0)
            pxa = 38 + 27 * sact.Length + 60 + foi
        Else
            pxa = 38 + 27 * sact.Length + 53 + foi

        End If


        ggb.DrawImage(mgbb, itix, itiy)
        rutobunkakko = pxa
    End Function

    ''' <summary>
    ''' Opens Form16 when Label5 is clicked.
    ''' </summary>
    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        Form16.Show()
    End Sub
End Class
