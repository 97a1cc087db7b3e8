''' <summary>
''' Builds step-by-step worked solutions for rationalising a fraction whose denominator is a sum or
''' difference of two square roots, and shows them as one image in PictureBox1. Each drawing
''' function paints one formula into a shared scratch bitmap: mgbb through gb for two-row fractions,
''' or mgaa through g for one-row terms. It then copies that bitmap onto the row canvas rutovas at
''' (itix, itiy) and returns an estimated width, so the caller can place the next symbol. For each
''' step, a button handler clears the top of rutovas, calls one or more drawing functions, and
''' shrinks rutovas into the next band of a fresh output bitmap. Every function reuses the same
''' scratch bitmaps and canvas, so calls must run one after another, and each row must be copied out
''' before the next row is drawn. Widths are estimated at 27 px per character and about 38 px per
''' root sign; they are not measured.
''' </summary>
Public Class Form46
    ''' <summary>
    ''' Row canvas. Every formula function ends by copying its scratch bitmap here, and each handler
    ''' step shrinks this bitmap into the output. Between steps the handlers clear only its top 110
    ''' rows.
    ''' </summary>
    Dim rutovas As Bitmap = New Bitmap(1000, 400)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)

    ''' <summary>
    ''' One-row scratch, 80 rows high, used by the functions that draw through g. rutobunkakko also
    ''' uses it as a source that is stretched into mgbb.
    ''' </summary>
    Dim mgaa As Bitmap = New Bitmap(1000, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)

    ''' <summary>
    ''' Two-row scratch, 160 rows high. The numerator is drawn near y 1, the fraction bar at y 53
    ''' and the denominator near y 55.
    ''' </summary>
    Dim mgbb As Bitmap = New Bitmap(1000, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)

    ''' <summary>
    ''' fnbig is the main glyph size, and all horizontal layout arithmetic assumes one of its
    ''' characters is about 27 px wide. fnsisu is used for exponents.
    ''' </summary>
    Dim fnbig As Font = New Font("ＭＳ Ｐゴシック", 40)
    Dim fnsisu As Font = New Font("ＭＳ Ｐゴシック", 20)
    Dim fnt3 As Font = New Font("ＭＳ Ｐゴシック", 18)

    'ペン
    Dim rutopen As Pen = New Pen(Color.Black, 4)



    ''' <summary>
    ''' 説明1
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        ' Output image of 450×500. Each step draws rutovas scaled from 1000×400 to 350×200, which
        ' is 0.35 in x and 0.5 in y. The 110 cleared rows therefore become a 55 px band. Bands sit
        ' 70 px apart, and the last one, at y 450, is cut off by the 500-row height.
        Dim bp As Bitmap = New Bitmap(450, 500)
        Dim gp As Graphics = Graphics.FromImage(bp)
        gp.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)

        ' Each step first whites out the top 110 rows of rutovas, so the previous step's formula
        ' does not show through in the new band.
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("a＞0，c＞0とすると", fnbig, Brushes.Black, 0, 0)
        ' The introduction is a single short row, so the next band starts only 30 px lower and
        ' overlaps this band's blank lower part.
        gp.DrawImage(rutovas, 0, 0, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ' fu = 1 draws the denominator as √(a+c)+√a. Every later step of this handler passes the
        ' same fu, so each draws the matching conjugate.
        rutobunyuri(0, 0, 1, "c", "a+c", "a")
        gp.DrawImage(rutovas, 0, 30, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ' The "=" is drawn at y 25, between the numerator and denominator rows. The formula starts
        ' at x 50 to leave room for it.
        ggb.DrawString("=", fnbig, Brushes.Black, 0, 25)
        ' Second step: numerator and denominator are multiplied by the conjugate. Because the same
        ' fu is passed, the signs stay consistent with the first step.
        rutobunyurika(50, 0, 1, "c", "a+c", "a")
        gp.DrawImage(rutovas, 0, 100, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("=", fnbig, Brushes.Black, 0, 25)
        ' Third step: the denominator is expanded as a difference of squares.
        rutobunyurikago(50, 0, 1, "c", "a+c", "a")
        gp.DrawImage(rutovas, 0, 170, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("=", fnbig, Brushes.Black, 0, 25)
        ' Fourth step: the denominator has been reduced to c, so c is drawn under the bar and the
        ' coefficient c stays in the numerator.
        rutobunyurikaen(50, 0, 1, "c", "a+c", "a", "c")
        gp.DrawImage(rutovas, 0, 240, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("=", fnbig, Brushes.Black, 0, 25)
        ' Fifth step: sn and snd are both "1", which means c/c has cancelled. The result is drawn
        ' on one row with no fraction bar.
        rutobunyurikaenenen(50, 0, 1, "1", "a+c", "a", "1")

        gp.DrawImage(rutovas, 0, 310, 350, 200)

        'よって
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ' Concluding row: the original fraction starts at x 250, followed by "=" and then the
        ' one-row result.
        ggb.DrawString("よって，", fnbig, Brushes.Black, 0, 25)
        ' Fraction functions return their drawn width, which is used to place the next symbol.
        ' With "a+c" (81 px) and "a" (27 px), rutobunyuri returns 114 + 81 + 27 + 43 = 265. The
        ' "=" therefore goes at x = 515 and the result at 545.
        Dim ggx As Integer = rutobunyuri(250, 0, 1, "c", "a+c", "a") + 250
        ggb.DrawString("=", fnbig, Brushes.Black, ggx, 25)
        rutobunyurikaenenen(ggx + 30, 0, 1, "1", "a+c", "a", "1")
        gp.DrawImage(rutovas, 0, 380, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ' Numeric example row, laid out the same way as the concluding row.
        ggb.DrawString("     例)", fnbig, Brushes.Black, 0, 25)
        ' Here "5" and "2" are one character each, so rutobunyuri returns 114 + 27 + 27 + 43 =
        ' 211. ggx is 461 and the result starts at 491.
        ggx = rutobunyuri(250, 0, 1, "3", "5", "2") + 250
        ggb.DrawString("=", fnbig, Brushes.Black, ggx, 25)
        rutobunyurikaenenen(ggx + 30, 0, 1, "1", "5", "2", "1")
        gp.DrawImage(rutovas, 0, 450, 350, 200)

        ' Disposes the drawing surface, then the previously displayed image, before handing bp to
        ' the picture box, which keeps displaying it.
        gp.Dispose()
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = bp

    End Sub
    ''' <summary>
    ''' Draws sn(√usn ∓ √ssn)/snd, the form after the denominator has been reduced. The numerator
    ''' takes the sign opposite to fu. When sn is exactly "1", the coefficient and parentheses are
    ''' left out. Returns the drawn width, or 0 without drawing when usn or ssn is empty. Like the
    ''' other fraction functions, it overwrites mgbb and then copies it into rutovas.
    ''' </summary>
    Function rutobunyurikaen(itix As Integer, itiy As Integer, fu As Integer, sn As String, usn As String, ssn As String, snd As String) As Integer
        '分数の有理化
        Dim tix As Integer

        '空白だったらreturn 0
        If usn = "" Or ssn = "" Then Return 0

        Dim usnki, ssnki, nakadukiki, snKi As Integer
        Dim fuu As String

        ' fu = 1 selects "+", the sign of the original denominator; any other value gives "-". The
        ' numerator drawn below always uses the opposite sign.
        If fu = 1 Then
            fuu = "+"
        Else
            fuu = "-"
        End If

        ' Widths are estimated, not measured, at 27 px per fnbig character. For "a+c" that gives
        ' 81.
        usnki = usn.Length * 27
        ssnki = ssn.Length * 27
        nakadukiki = usnki + 114 + 72
        snKi = sn.Length * 27

        ' Whitens the whole two-row scratch, so nothing left from the previous call is copied
        ' along.
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 160)

        ' Only the exact text "1" drops the coefficient; any other sn, even one equal to 1 in
        ' value, is drawn in front of the parentheses.
        If sn = "1" Then
            gb.DrawString("√", fnbig, Brushes.Black, 0, 1)
            gb.DrawString(usn, fnbig, Brushes.Black, 35, 1)
            ' tix is still 0 here because VB zero-initialises locals, so the overline starts at x
            ' 35, just past the root sign.
            gb.DrawLine(rutopen, 35 + tix, 6, 55 + usnki, 6)
            If fuu = "+" Then
                gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50, 1)
            Else
                gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50, 1)
            End If
            ' The second radicand starts at usnki + 110, which leaves room for usn, the sign and
            ' the second root sign. For "a+c" that is x 191.
            gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110, 1)
            gb.DrawLine(rutopen, usnki + 110 + 5, 6, usnki + 110 + ssnki + 25, 6)

            gb.DrawLine(rutopen, 5, 53, usnki + 110 + ssnki + 30, 53)
            ' For "a+c" and "a" the width is 81 + 110 + 27 + 35 = 253, which is 5 px past the end
            ' of the bar.
            rutobunyurikaen = usnki + 110 + ssnki + 35
            ' Centres the denominator under the bar. With "a+c", "a" and snd "c" the bar ends at
            ' 81 + 110 + 27 + 30 = 248. tix = (248 − 27) / 2 = 110.5, which VB rounds half to
            ' even, giving 110.
            tix = (usnki + 110 + ssnki + 30 - snd.Length * 27) / 2
            gb.DrawString(snd, fnbig, Brushes.Black, tix, 56)

        Else
            ' Coefficient branch. sn and "(√" are drawn as one string, so every later position
            ' adds snKi to shift right by the coefficient's width.
            gb.DrawString(sn + "(√", fnbig, Brushes.Black, 0, 1)
            gb.DrawString(usn, fnbig, Brushes.Black, snKi + 50, 1)
            gb.DrawLine(rutopen, snKi + 50 + tix, 6, snKi + 70 + usnki, 6)
            If fuu = "+" Then
                gb.DrawString("-√", fnbig, Brushes.Black, snKi + usnki + 65, 1)
            Else
                gb.DrawString("+√", fnbig, Brushes.Black, snKi + usnki + 65, 1)
            End If
            gb.DrawString(ssn, fnbig, Brushes.Black, snKi + usnki + 125, 1)
            gb.DrawLine(rutopen, snKi + usnki + 125 + 5, 6, snKi + usnki + 125 + ssnki + 25, 6)
            gb.DrawString(")", fnbig, Brushes.Black, snKi + usnki + 125 + ssnki + 25, 1)
            gb.DrawLine(rutopen, 5, 53, snKi + usnki + 125 + ssnki + 50, 53)
            ' For sn "c", "a+c" and "a" the width is 27 + 81 + 125 + 27 + 50 = 310, the same as
            ' the end of the bar.
            rutobunyurikaen = snKi + usnki + 125 + ssnki + 50
            ' Centring here uses 45 rather than the bar's 50. With snd "c", tix is (305 − 27) / 2
            ' = 139.
            tix = (snKi + usnki + 125 + ssnki + 45 - snd.Length * 27) / 2
            gb.DrawString(snd, fnbig, Brushes.Black, tix, 56)
        End If

        ' A single copy serves both branches. The return value was already set through the
        ' function-name variable.
        ggb.DrawImage(mgbb, itix, itiy)


    End Function

    ''' <summary>
    ''' Draws the fraction after the denominator has been expanded: the numerator sn(√usn ∓ √ssn)
    ''' over (√usn)² − (√ssn)². The denominator's minus is fixed, because (√x + √y)(√x − √y) gives
    ''' the same difference of squares whichever factor came first; fu affects only the numerator's
    ''' sign. Returns nakadukiki + ssnki + 55, or 0 when usn or ssn is empty.
    ''' </summary>
    Function rutobunyurikago(itix As Integer, itiy As Integer, fu As Integer, sn As String, usn As String, ssn As String) As Integer
        '分数の有理化
        Dim tix, Kekka, usnki, ssnki, nakadukiki, snKi As Integer
        Dim fuu As String

        '空白だったらreturn 0
        If usn = "" Or ssn = "" Then Return 0

        If fu = 1 Then
            fuu = "+"
        Else
            fuu = "-"
        End If

        usnki = usn.Length * 27
        ssnki = ssn.Length * 27
        ' nakadukiki is the x of the denominator's second radicand. The 186 covers "(√", the ")²"
        ' after usn and the following "-(√".
        nakadukiki = usnki + 114 + 72
        snKi = sn.Length * 27
        ' Offset that centres the numerator over the denominator. With "c", "a+c" and "a",
        ' nakadukiki = 81 + 186 = 267 and tix = (267 + 40 − 27 − 81 − 150) / 2 = 24.5, which
        ' rounds to 24 on assignment. It is clamped at 0 for long numerators.
        tix = (nakadukiki + 40 - snKi - usnki - 150) / 2
        If tix < 0 Then tix = 0


        gb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        ' The denominator row is at y 55. Each exponent "2" is drawn in fnsisu at the same y, so
        ' it sits high like a superscript.
        gb.DrawString("(√", fnbig, Brushes.Black, 0, 55)
        gb.DrawString(usn, fnbig, Brushes.Black, 51, 56)
        gb.DrawLine(rutopen, 51, 60, usnki + 20 + 38 + 13, 60)
        gb.DrawString(")", fnbig, Brushes.Black, usnki + 20 + 38 + 13, 55)
        gb.DrawString("2", fnsisu, Brushes.Black, usnki + 20 + 38 + 13 + 20, 55)
        ' The minus is fixed: whichever conjugate was used, the difference of squares is the same.
        gb.DrawString("-(√", fnbig, Brushes.Black, usnki + 76 + 30, 55)
        gb.DrawString(ssn, fnbig, Brushes.Black, nakadukiki, 56)
        gb.DrawLine(rutopen, nakadukiki, 60, nakadukiki + ssnki + 20, 60)
        gb.DrawString(")", fnbig, Brushes.Black, nakadukiki + ssnki + 20, 56)
        gb.DrawString("2", fnsisu, Brushes.Black, nakadukiki + ssnki + 20 + 20, 55)

        If sn = "1" Then
            ' For sn "1" the centring offset is recomputed. Since nakadukiki = usnki + 186, usnki
            ' cancels out, and tix is (186 + 45 − 115) / 2 = 58 for every usn.
            tix = (nakadukiki + 45 - usnki - 110 - 5) / 2
            gb.DrawString("√", fnbig, Brushes.Black, tix, 1)
            gb.DrawString(usn, fnbig, Brushes.Black, 35 + tix, 1)
            gb.DrawLine(rutopen, 35 + tix, 6, 55 + usnki + tix, 6)
            If fuu = "+" Then
                gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50 + tix, 1)
            Else
                gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50 + tix, 1)
            End If
            gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110 + tix, 1)
            gb.DrawLine(rutopen, usnki + 110 + 5 + tix, 6, usnki + 110 + ssnki + 25 + tix, 6)

        Else
            ' Otherwise the clamped tix computed earlier shifts the whole numerator right.
            gb.DrawString(sn + "(√", fnbig, Brushes.Black, tix, 1)
            gb.DrawString(usn, fnbig, Brushes.Black, snKi + 50 + tix, 1)
            gb.DrawLine(rutopen, snKi + 50 + tix, 6, snKi + 70 + usnki + tix, 6)
            If fuu = "+" Then
                gb.DrawString("-√", fnbig, Brushes.Black, snKi + usnki + 65 + tix, 1)
            Else
                gb.DrawString("+√", fnbig, Brushes.Black, snKi + usnki + 65 + tix, 1)
            End If
            gb.DrawString(ssn, fnbig, Brushes.Black, snKi + usnki + 125 + tix, 1)
            gb.DrawLine(rutopen, snKi + usnki + 125 + 5 + tix, 6, snKi + usnki + 125 + ssnki + 25 + tix, 6)
            gb.DrawString(")", fnbig, Brushes.Black, snKi + usnki + 125 + ssnki + 25 + tix, 1)
        End If
        ' The fraction bar at y 53 ends 45 px past the second radicand's overline, so it covers
        ' the closing ")²".
        gb.DrawLine(rutopen, 5, 53, nakadukiki + ssnki + 20 + 45, 53)
        ggb.DrawImage(mgbb, itix, itiy)
        ' The width runs to the end of the denominator's (√ssn)², 10 short of the bar's end.
        Kekka = nakadukiki
        rutobunyurikago = Kekka + ssnki + 45 + 10


    End Function
    ''' <summary>
    ''' Draws the step that multiplies top and bottom by the conjugate: sn×(√usn ∓ √ssn) over (√usn
    ''' ± √ssn)×(√usn ∓ √ssn). The first denominator factor keeps fu's sign, and both conjugate
    ''' factors take the opposite one. Returns Kekka + ssnki + 55, or 0 when usn or ssn is empty.
    ''' </summary>
    Function rutobunyurika(itix As Integer, itiy As Integer, fu As Integer, sn As String, usn As String, ssn As String) As Integer
        '分数の有理化
        Dim tix, Kekka, usnki, ssnki, nakadukiki, Kekka2 As Integer
        Dim fuu As String

        '空白だったらreturn 0

        If usn = "" Or ssn = "" Then Return 0

        If fu = 1 Then
            fuu = "+"
        Else
            fuu = "-"
        End If

        usnki = usn.Length * 27
        ssnki = ssn.Length * 27

        ' nakadukiki is the x of ")×(√" and Kekka the x of the second ssn. For "a+c" and "a" these
        ' are 114 + 81 + 27 + 46 = 268 and 268 + 81 + 200 = 549. The return value is then 549 + 27
        ' + 55 = 631.
        nakadukiki = 114 + usnki + ssnki + 33 + 13
        Kekka = nakadukiki + usnki + 140 + 60
        ' Kekka2 is the coefficient's width plus 5, and the numerator's later parts are placed
        ' from it.
        Kekka2 = sn.Length * 27 + 5
        ' tix centres the numerator by half the difference between the denominator and numerator
        ' widths. For "c", "a+c" and "a", Kekka2 is 32 and tix is (549 + 20 − 32 − 81 − 200) / 2 =
        ' 128.
        tix = (Kekka + 20 - Kekka2 - usnki - 200) / 2
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        gb.DrawString("(√", fnbig, Brushes.Black, 0, 55)
        gb.DrawString(usn, fnbig, Brushes.Black, 51, 56)
        gb.DrawLine(rutopen, 51, 60, usnki + 20 + 38 + 13, 60)
        ' The sign between the first factor's roots follows fu; the second factor flips it.
        gb.DrawString(fuu, fnbig, Brushes.Black, 38 + usnki + 18 + 13, 56)
        gb.DrawString("√", fnbig, Brushes.Black, 76 + usnki + 15 + 13, 55)
        gb.DrawString(ssn, fnbig, Brushes.Black, 114 + usnki + 13 + 13, 56)
        gb.DrawLine(rutopen, 140 + usnki, 60, 114 + usnki + ssnki + 33 + 13, 60)
        ' ")×(√" is drawn as one string taking about 120 px, which is why the next usn starts at
        ' nakadukiki + 120.
        gb.DrawString(")×(√", fnbig, Brushes.Black, nakadukiki, 56)
        gb.DrawString(usn, fnbig, Brushes.Black, nakadukiki + 120, 56)
        gb.DrawLine(rutopen, nakadukiki + 120, 61, nakadukiki + usnki + 140, 61)
        If fuu = "+" Then
            gb.DrawString("-√", fnbig, Brushes.Black, nakadukiki + usnki + 140, 56)
        Else
            gb.DrawString("+√", fnbig, Brushes.Black, nakadukiki + usnki + 140, 56)
        End If
        gb.DrawString(ssn, fnbig, Brushes.Black, Kekka, 56)
        gb.DrawLine(rutopen, Kekka + 5, 61, Kekka + ssnki + 20, 61)
        gb.DrawString(")", fnbig, Brushes.Black, Kekka + ssnki + 20, 56)

        ' Numerator row at y 1: the coefficient, then "×(√", then the conjugate pair with the same
        ' sign as the denominator's second factor.
        gb.DrawString(sn + "×(√", fnbig, Brushes.Black, tix, 1)
        gb.DrawString(usn, fnbig, Brushes.Black, Kekka2 + 105 + tix, 1)
        gb.DrawLine(rutopen, Kekka2 + 105 + tix, 6, Kekka2 + usnki + 125 + tix, 6)
        If fuu = "+" Then
            gb.DrawString("-√", fnbig, Brushes.Black, Kekka2 + usnki + 120 + tix, 1)
        Else
            gb.DrawString("+√", fnbig, Brushes.Black, Kekka2 + usnki + 120 + tix, 1)
        End If
        gb.DrawString(ssn, fnbig, Brushes.Black, Kekka2 + usnki + 185 + tix, 1)
        gb.DrawLine(rutopen, Kekka2 + usnki + 185 + 5 + tix, 6, Kekka2 + usnki + 185 + ssnki + 25 + tix, 6)
        gb.DrawString(")", fnbig, Brushes.Black, Kekka2 + usnki + 185 + ssnki + 25 + tix, 1)

        ' The bar ends 5 px short of the returned width.
        gb.DrawLine(rutopen, 5, 53, Kekka + ssnki + 45 + 5, 53)
        ggb.DrawImage(mgbb, itix, itiy)
        rutobunyurika = Kekka + ssnki + 45 + 10


    End Function
    ''' <summary>
    ''' Draws the starting fraction sn / (√usn ± √ssn), with the sign taken from fu. Returns 114 +
    ''' usnki + ssnki + 43, or 0 when usn or ssn is empty. The handlers add this width to the start
    ''' x to place the following "=".
    ''' </summary>
    Function rutobunyuri(itix As Integer, itiy As Integer, fu As Integer, sn As String, usn As String, ssn As String) As Integer
        '分数の有理化


        Dim tix, usnki, ssnki As Integer
        Dim fuu As String

        '空白だったらreturn 0

        If usn = "" Or ssn = "" Then Return 0

        If fu = 1 Then
            fuu = "+"
        Else
            fuu = "-"
        End If

        usnki = usn.Length * 27
        ssnki = ssn.Length * 27
        ' Centres sn over the denominator. For "c", "a+c" and "a", tix = (114 + 81 + 27 + 23 − 27)
        ' / 2 = 109.
        tix = (114 + usnki + ssnki + 23 - sn.Length * 27) / 2

        ' Only the left 350 columns are whitened. For short operands the drawing stays inside
        ' them; with "a+c" and "a" the bar ends at x 260.
        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
        gb.DrawString(usn, fnbig, Brushes.Black, 38, 56)
        gb.DrawLine(rutopen, 38, 60, usnki + 20 + 38, 60)
        ' The sign sits 18 px after usn's slot, and the second root sign 15 px past that. These
        ' offsets work together with the 27 px-per-character estimate.
        gb.DrawString(fuu, fnbig, Brushes.Black, 38 + usnki + 18, 56)
        gb.DrawString("√", fnbig, Brushes.Black, 76 + usnki + 15, 55)
        gb.DrawString(ssn, fnbig, Brushes.Black, 114 + usnki + 13, 56)
        ' The second overline starts 13 px into the second radicand's slot, since 127 = 114 + 13.
        gb.DrawLine(rutopen, 127 + usnki, 60, 114 + usnki + ssnki + 33, 60)

        ' The numerator is drawn at row 1 at the offset that centres it; centring uses only its
        ' character count.
        gb.DrawString(sn, fnbig, Brushes.Black, tix, 1)

        ' The bar runs from x 5 to 5 px past the end of the denominator's last overline, and the
        ' return value adds 5 more.
        gb.DrawLine(rutopen, 5, 53, 114 + usnki + ssnki + 33 + 5, 53)
        ggb.DrawImage(mgbb, itix, itiy)
        rutobunyuri = 114 + usnki + ssnki + 33 + 10

    End Function
    ''' <summary>A√(w)B√(w)を有理化する root(w)(Aroot(w)+B)などは有理化出来ない。根の下が一緒なもの。横1列
    ''' </summary>
    Function rutoyurika(itix As Integer, itiy As Integer, musn As String, mssn As String, usn As String, ssn As String) As Integer
        ' A coefficient of "1" is treated as none and drawn as empty text. This also removes it
        ' from the length comparisons below.
        If musn = "1" Then
            musn = ""
        End If

        If mssn = "1" Then
            mssn = ""
        End If
        '空白だったらreturn 0

        If usn = "" Or ssn = "" Then Return 0

        Dim tix, kin, kin2 As Integer

        Dim ss As String
        ' ss is used only for its length. The longer of the numerator string and the denominator
        ' string sets the bar and the returned width. With musn "2", usn "3", mssn "" and ssn "5",
        ' ss has 5 characters: the bar ends at 27 × 5 + 113 = 248 and the width is 238.
        If usn.Length + musn.Length > ssn.Length + mssn.Length Then
            ss = usn + musn + "×√" + ssn
        Else
            ss = ssn + mssn + "×√" + ssn
        End If


        ' tix centres the shorter row by half the character-count difference at 27 px each. In the
        ' example above, |2 − 1| × 27 / 2 = 13.5, which rounds to 14 when assigned to an Integer.
        tix = (Math.Abs(usn.Length + musn.Length - ssn.Length - mssn.Length) * 27) / 2
        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        ' When usn is "1" the numerator has no first root, so it is drawn as musn×√ssn over
        ' mssn√ssn×√ssn.
        If usn = "1" Then
            ' The offset is recomputed for this layout. With ssn "5", mssn "" and musn "3" it is
            ' (1 + 0 + 2 − 1) × 27 / 2 = 27.
            tix = (Math.Abs(ssn.Length + mssn.Length + 2 - musn.Length) * 27) / 2
            If musn.Length <= ssn.Length + 20 Then
                gb.DrawString(musn, fnbig, Brushes.Black, tix, 0)
                kin = musn.Length * 27
                gb.DrawString("×√", fnbig, Brushes.Black, kin + tix, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, kin + 90 + tix, 1)
                gb.DrawLine(rutopen, 8 + kin + 90 + tix, 5, kin + ssn.Length * 27 + 90 + 20 + tix, 5)
                kin2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kin2, 56)
                gb.DrawLine(rutopen, 38 + kin2, 60, 27 * ssn.Length + 20 + 38 + kin2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kin2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 8 + 38 + kin2 + 90, 60, 27 * ssn.Length + 20 + 38 + kin2 + ssn.Length * 27 + 90 + 8, 60)
            Else
                gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
                kin = musn.Length * 27
                gb.DrawString("×√", fnbig, Brushes.Black, kin, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, kin + 90, 1)
                gb.DrawLine(rutopen, 8 + kin + 90 + tix, 5, kin + ssn.Length * 27 + 90 + 20, 5)
                kin2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kin2, 56)
                gb.DrawLine(rutopen, 38 + kin2, 60, 27 * ssn.Length + 20 + 38 + kin2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kin2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 8 + 38 + kin2 + 90, 60, 27 * ssn.Length + 20 + 38 + kin2 + ssn.Length * 27 + 90 + 8, 60)
            End If
            ' With no denominator coefficient, ss is rebuilt from ssn alone, which changes the bar
            ' length and returned width below.
            If mssn = "" Then
                ss = ssn + "×√" + ssn
            End If
            ' If musn is also empty, the numerator reduces to √ssn. The scratch is cleared, the
            ' denominator is drawn again, and √ssn is placed roughly centred above it.
            If musn = "" Then
                gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
                kin2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kin2, 56)
                gb.DrawLine(rutopen, 38 + kin2, 60, 27 * ssn.Length + 20 + 38 + kin2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kin2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 8 + 38 + kin2 + 90, 60, 27 * ssn.Length + 20 + 38 + kin2 + ssn.Length * 27 + 90 + 8, 60)
                ' For ssn "5" with no coefficients this is (27 + 38 + 0 + 60) / 2 = 62.5, which
                ' rounds to 62.
                tix = (27 * ssn.Length + 38 + kin2 + 60) / 2
                gb.DrawString("√", fnbig, Brushes.Black, tix, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, 35 + tix, 1)
                gb.DrawLine(rutopen, 8 + kin + 35 + tix, 5, kin + ssn.Length * 27 + 35 + 20 + tix, 5)
            End If
        Else

            ' General case with musn√usn×√ssn on the top row. Whichever row has more characters
            ' starts at x 0, and the other row is shifted by tix.
            If usn.Length + musn.Length > ssn.Length + mssn.Length Then
                gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
                kin = musn.Length * 27
                gb.DrawString("√", fnbig, Brushes.Black, kin, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, kin + 38, 1)
                gb.DrawLine(rutopen, 38 + kin, 5, 27 * usn.Length + 20 + 38 + kin, 5)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + kin, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + kin + 90, 1)
                gb.DrawLine(rutopen, 27 * usn.Length + 8 + 38 + kin + 90, 5, 27 * usn.Length + 8 + 38 + kin + ssn.Length * 27 + 90 + 20, 5)
                kin2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, tix, 55)
                gb.DrawString("√", fnbig, Brushes.Black, tix + kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + tix + kin2, 56)
                gb.DrawLine(rutopen, 38 + tix + kin2, 60, 27 * ssn.Length + 20 + 38 + tix + kin2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + tix + kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + tix + kin2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + tix + kin2 + 90 + 8, 60, 27 * ssn.Length + 20 + 38 + tix + kin2 + ssn.Length * 27 + 90 + 8, 60)
            Else
                gb.DrawString(musn, fnbig, Brushes.Black, tix, 0)
                kin = musn.Length * 27
                gb.DrawString("√", fnbig, Brushes.Black, kin + tix, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + tix + kin, 1)
                gb.DrawLine(rutopen, 38 + tix + kin, 5, 27 * usn.Length + 20 + 38 + tix + kin, 5)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + tix + kin, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + tix + kin + 90, 1)
                gb.DrawLine(rutopen, 27 * usn.Length + 8 + 38 + kin + 90 + tix, 5, 27 * usn.Length + 8 + 38 + kin + ssn.Length * 27 + 90 + tix + 20, 5)

                kin2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kin2, 56)
                gb.DrawLine(rutopen, 38 + kin2, 60, 27 * ssn.Length + 20 + 38 + kin2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kin2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kin2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + kin2 + 90, 60, 27 * ssn.Length + 20 + 38 + kin2 + ssn.Length * 27 + 90 + 8, 60)


            End If
        End If


        ' The bar and the returned width both follow ss.Length, so they match the longer row.
        gb.DrawLine(rutopen, 5, 53, 27 * ss.Length + 20 + 38 + 55, 53)
        ggb.DrawImage(mgbb, itix, itiy)
        rutoyurika = 38 + 27 * ss.Length + 20 + 44 + 1


    End Function


    ''' <summary>
    ''' Draws the result after cancelling, with the coefficient written on both roots: sn√usn ∓
    ''' sn√ssn. When snd is "1" it is drawn on one row without a bar; when snd is "-1" the terms are
    ''' negated. Any other snd must parse as an Integer and becomes the denominator. A negative snd
    ''' is drawn as its absolute value, with the numerator's signs flipped. Returns the drawn width,
    ''' or 0 when usn or ssn is empty.
    ''' </summary>
    Function rutobunyurikaenenen(itix As Integer, itiy As Integer, fu As Integer, sn As String, usn As String, ssn As String, snd As String) As Integer
        '分数の有理化
        Dim tix, usnki, ssnki, nakadukiki, snKi As Integer
        Dim fuu As String

        '空白だったらreturn 0

        If usn = "" Or ssn = "" Then Return 0

        If fu = 1 Then
            fuu = "+"
        Else
            fuu = "-"
        End If

        usnki = usn.Length * 27
        ssnki = ssn.Length * 27
        nakadukiki = usnki + 114 + 72
        snKi = sn.Length * 27


        gb.FillRectangle(Brushes.White, 0, 0, 1000, 160)

        ' The one-row forms are drawn at y 21 instead of 1, which places them level with an "=" at
        ' y 25.
        If snd = "1" Then
            If sn = "1" Then
                gb.DrawString("√", fnbig, Brushes.Black, 0, 21)
                gb.DrawString(usn, fnbig, Brushes.Black, 35, 21)
                gb.DrawLine(rutopen, 35 + tix, 26, 55 + usnki, 26)
                If fuu = "+" Then
                    gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50, 21)
                Else
                    gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50, 21)
                End If
                gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110, 21)
                gb.DrawLine(rutopen, usnki + 110 + 5, 26, usnki + 110 + ssnki + 25, 26)
                rutobunyurikaenenen = usnki + 110 + ssnki + 35
            Else
                ' The coefficient is written before the first root and again after the sign,
                ' because it is distributed over both terms.
                gb.DrawString(sn + "√", fnbig, Brushes.Black, 0, 21)
                gb.DrawString(usn, fnbig, Brushes.Black, snKi + 35, 21)
                gb.DrawLine(rutopen, snKi + 35 + tix, 26, snKi + 55 + usnki, 26)
                If fuu = "+" Then
                    gb.DrawString("-" + sn + "√", fnbig, Brushes.Black, snKi + usnki + 45, 21)
                Else
                    gb.DrawString("+" + sn + "√", fnbig, Brushes.Black, snKi + usnki + 45, 21)
                End If
                gb.DrawString(ssn, fnbig, Brushes.Black, snKi + usnki + 133, 21)
                gb.DrawLine(rutopen, snKi + usnki + 133 + 5, 26, snKi + usnki + 133 + ssnki + 22, 26)
                rutobunyurikaenenen = snKi + usnki + 125 + ssnki + 50

            End If

        ElseIf snd = "-1" Then
            ' With "-1", the leading minus takes about 30 px, so every following position is
            ' shifted right.
            If sn = "1" Then
                gb.DrawString("-√", fnbig, Brushes.Black, 0, 21)
                gb.DrawString(usn, fnbig, Brushes.Black, 65, 21)
                gb.DrawLine(rutopen, 35 + tix + 30, 26, 55 + usnki + 30, 26)
                If fuu = "+" Then
                    gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50 + 30, 21)
                Else
                    gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50 + 30, 21)
                End If
                gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110 + 33, 21)
                gb.DrawLine(rutopen, usnki + 110 + 5 + 33, 26, usnki + 110 + ssnki + 33 + 25, 26)
                rutobunyurikaenenen = usnki + 110 + ssnki + 35
            Else
                gb.DrawString("-" + sn + "√", fnbig, Brushes.Black, 0, 21)
                gb.DrawString(usn, fnbig, Brushes.Black, snKi + 50 + 15, 21)
                gb.DrawLine(rutopen, snKi + 50 + tix + 15, 26, snKi + 70 + usnki + 15, 26)
                If fuu = "+" Then
                    gb.DrawString("+" + sn + "√", fnbig, Brushes.Black, snKi + usnki + 65 + 20, 21)
                Else
                    gb.DrawString("-" + sn + "√", fnbig, Brushes.Black, snKi + usnki + 65 + 20, 21)
                End If
                gb.DrawString(ssn, fnbig, Brushes.Black, snKi + usnki + 125 + 50, 21)
                gb.DrawLine(rutopen, snKi + usnki + 125 + 5 + 50, 26, snKi + usnki + 125 + ssnki + 20 + 50, 26)
                rutobunyurikaenenen = snKi + usnki + 125 + ssnki + 50 + 20
            End If
        Else
            ' Integer.Parse throws on text that is not an integer, so any snd reaching this branch
            ' must be numeric.
            If Integer.Parse(snd) > 0 Then
                If sn = "1" Then
                    gb.DrawString("√", fnbig, Brushes.Black, 0, 1)
                    gb.DrawString(usn, fnbig, Brushes.Black, 35, 1)
                    gb.DrawLine(rutopen, 35 + tix, 6, 55 + usnki, 6)
                    If fuu = "+" Then
                        gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50, 1)
                    Else
                        gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50, 1)
                    End If
                    gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110, 1)
                    gb.DrawLine(rutopen, usnki + 110 + 5, 6, usnki + 110 + ssnki + 25, 6)

                    gb.DrawLine(rutopen, 5, 53, usnki + 110 + ssnki + 30, 53)
                    rutobunyurikaenenen = usnki + 110 + ssnki + 35
                    ' For usn "7", ssn "2" and snd "5" the bar ends at 27 + 110 + 27 + 30 = 194,
                    ' and tix is (194 − 27) / 2 = 83.5, which rounds to 84.
                    tix = (usnki + 110 + ssnki + 30 - snd.Length * 27) / 2
                    gb.DrawString(snd, fnbig, Brushes.Black, tix, 56)
                Else

                    gb.DrawString(sn + "√", fnbig, Brushes.Black, 0, 1)
                    gb.DrawString(usn, fnbig, Brushes.Black, snKi + 35, 1)
                    gb.DrawLine(rutopen, snKi + 50 + tix, 6, snKi + 55 + usnki, 6)
                    If fuu = "+" Then
                        gb.DrawString("-" + sn + "√", fnbig, Brushes.Black, snKi + usnki + 55, 1)
                    Else
                        gb.DrawString("+" + sn + "√", fnbig, Brushes.Black, snKi + usnki + 55, 1)
                    End If
                    ' The coefficient appears twice before the second radicand, so its width is
                    ' added twice (snKi * 2).
                    gb.DrawString(ssn, fnbig, Brushes.Black, snKi * 2 + usnki + 55 + 60, 1)
                    gb.DrawLine(rutopen, snKi * 2 + usnki + 55 + 60 + 10, 6, snKi * 2 + usnki + 55 + 60 + ssnki + 25, 6)
                    gb.DrawLine(rutopen, 5, 53, snKi * 2 + usnki + 55 + 60 + ssnki + 25, 53)
                    rutobunyurikaenenen = snKi * 2 + usnki + 115 + ssnki + 30

                    tix = (snKi * 2 + usnki + 55 + ssnki + 80 - snd.Length * 27) / 2
                    gb.DrawString(snd, fnbig, Brushes.Black, tix, 56)
                End If

            Else
                ' Negative snd: the numerator's signs are flipped, and the denominator shows −snd,
                ' which is positive.
                If sn = "1" Then
                    gb.DrawString("-√", fnbig, Brushes.Black, 0, 1)
                    gb.DrawString(usn, fnbig, Brushes.Black, 65, 1)
                    gb.DrawLine(rutopen, 35 + tix + 30, 6, 55 + usnki + 30, 6)
                    If fuu = "+" Then
                        gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50 + 30, 1)
                    Else
                        gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50 + 30, 1)
                    End If
                    gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110 + 30, 1)
                    gb.DrawLine(rutopen, usnki + 110 + 5 + 30, 6, usnki + 110 + ssnki + 25 + 30, 6)

                    gb.DrawLine(rutopen, 5, 53, usnki + 110 + ssnki + 30 + 30, 53)
                    rutobunyurikaenenen = usnki + 110 + ssnki + 35 + 30
                    ' For "7", "2" and snd "-3": (27 + 110 + 27 + 30 − 54 + 60) / 2 = 100.
                    ' snd.Length counts the minus sign as well.
                    tix = (usnki + 110 + ssnki + 30 - snd.Length * 27 + 60) / 2
                    gb.DrawString((Integer.Parse(snd) * -1).ToString, fnbig, Brushes.Black, tix, 56)
                Else
                    gb.DrawString("-" + sn + "√", fnbig, Brushes.Black, 0, 1)
                    gb.DrawString(usn, fnbig, Brushes.Black, snKi + 62, 1)
                    gb.DrawLine(rutopen, snKi + 62 + tix, 6, snKi + 82 + usnki, 6)
                    If fuu = "+" Then
                        gb.DrawString("+" + sn + "√", fnbig, Brushes.Black, snKi + usnki + 80, 1)
                    Else
                        gb.DrawString("-" + sn + "√", fnbig, Brushes.Black, snKi + usnki + 80, 1)
                    End If
                    gb.DrawString(ssn, fnbig, Brushes.Black, snKi * 2 + usnki + 80 + 60, 1)
                    gb.DrawLine(rutopen, snKi * 2 + usnki + 80 + 60 + 10, 6, snKi * 2 + usnki + 80 + 60 + 23 + ssnki, 6)
                    gb.DrawLine(rutopen, 5, 53, snKi * 2 + usnki + 80 + 60 + ssnki + 25, 53)
                    rutobunyurikaenenen = snKi + usnki + 168 + ssnki + 30
                    tix = (snKi * 2 + usnki + 140 + ssnki + 25 - snd.Length * 27 + 20) / 2
                    gb.DrawString(Integer.Parse(snd * -1).ToString, fnbig, Brushes.Black, tix, 56)
                End If

            End If
        End If

        ' A single copy at the end serves every branch. Each branch already set the return value
        ' through the function-name variable.
        ggb.DrawImage(mgbb, itix, itiy)


    End Function

    ''' <summary>
    ''' Follows the same branches as rutobunyurikaenenen, but keeps the coefficient outside
    ''' parentheses: sn(√usn ∓ √ssn). For "-1" and for a negative snd it draws sn(−√usn ± √ssn), and
    ''' a negative snd appears under the bar as its absolute value. When sn is "1", the coefficient
    ''' and parentheses are left out. Returns the width, or 0 when usn or ssn is empty.
    ''' </summary>
    Function rutobunyurikaenen(itix As Integer, itiy As Integer, fu As Integer, sn As String, usn As String, ssn As String, snd As String) As Integer
        '分数の有理化
        Dim tix, usnki, ssnki, nakadukiki, snKi As Integer
        Dim fuu As String

        '空白だったらreturn 0

        If usn = "" Or ssn = "" Then Return 0

        If fu = 1 Then
            fuu = "+"
        Else
            fuu = "-"
        End If

        usnki = usn.Length * 27
        ssnki = ssn.Length * 27
        nakadukiki = usnki + 114 + 72
        snKi = sn.Length * 27


        gb.FillRectangle(Brushes.White, 0, 0, 1000, 160)

        If snd = "1" Then
            If sn = "1" Then
                gb.DrawString("√", fnbig, Brushes.Black, 0, 21)
                gb.DrawString(usn, fnbig, Brushes.Black, 35, 21)
                gb.DrawLine(rutopen, 35 + tix, 26, 55 + usnki, 26)
                If fuu = "+" Then
                    gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50, 21)
                Else
                    gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50, 21)
                End If
                gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110, 21)
                gb.DrawLine(rutopen, usnki + 110 + 5, 26, usnki + 110 + ssnki + 25, 26)
                rutobunyurikaenen = usnki + 110 + ssnki + 35
            Else
                gb.DrawString(sn + "(√", fnbig, Brushes.Black, 0, 21)
                gb.DrawString(usn, fnbig, Brushes.Black, snKi + 50, 21)
                gb.DrawLine(rutopen, snKi + 50 + tix, 26, snKi + 70 + usnki, 26)
                If fuu = "+" Then
                    gb.DrawString("-√", fnbig, Brushes.Black, snKi + usnki + 65, 21)
                Else
                    gb.DrawString("+√", fnbig, Brushes.Black, snKi + usnki + 65, 21)
                End If
                gb.DrawString(ssn, fnbig, Brushes.Black, snKi + usnki + 125, 21)
                gb.DrawLine(rutopen, snKi + usnki + 125 + 5, 26, snKi + usnki + 125 + ssnki + 25, 26)
                gb.DrawString(")", fnbig, Brushes.Black, snKi + usnki + 125 + ssnki + 25, 21)
                rutobunyurikaenen = snKi + usnki + 125 + ssnki + 50

            End If

        ElseIf snd = "-1" Then
            If sn = "1" Then
                gb.DrawString("-√", fnbig, Brushes.Black, 0, 21)
                gb.DrawString(usn, fnbig, Brushes.Black, 65, 21)
                gb.DrawLine(rutopen, 35 + tix + 30, 26, 55 + usnki + 30, 26)
                If fuu = "+" Then
                    gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50 + 30, 21)
                Else
                    gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50 + 30, 21)
                End If
                gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110 + 30, 21)
                gb.DrawLine(rutopen, usnki + 110 + 5 + 30, 26, usnki + 110 + ssnki + 30 + 25, 26)
                rutobunyurikaenen = usnki + 110 + ssnki + 35
            Else
                ' Here the minus goes inside the parentheses. "(-√" is about 30 px wider than
                ' "(√", so all later x values add 30.
                gb.DrawString(sn + "(-√", fnbig, Brushes.Black, 0, 21)
                gb.DrawString(usn, fnbig, Brushes.Black, snKi + 50 + 30, 21)
                gb.DrawLine(rutopen, snKi + 50 + tix + 30, 26, snKi + 70 + usnki + 30, 26)
                If fuu = "+" Then
                    gb.DrawString("+√", fnbig, Brushes.Black, snKi + usnki + 65 + 30, 21)
                Else
                    gb.DrawString("-√", fnbig, Brushes.Black, snKi + usnki + 65 + 30, 21)
                End If
                gb.DrawString(ssn, fnbig, Brushes.Black, snKi + usnki + 125 + 30, 21)
                gb.DrawLine(rutopen, snKi + usnki + 125 + 5 + 30, 26, snKi + usnki + 125 + ssnki + 25 + 30, 26)
                gb.DrawString(")", fnbig, Brushes.Black, snKi + usnki + 125 + ssnki + 25 + 30, 21)
                rutobunyurikaenen = snKi + usnki + 125 + ssnki + 50 + 30

            End If
        Else
            ' Integer.Parse throws for text that is not an integer, so an snd reaching this branch
            ' must be a whole number.
            If Integer.Parse(snd) > 0 Then
                If sn = "1" Then
                    gb.DrawString("√", fnbig, Brushes.Black, 0, 1)
                    gb.DrawString(usn, fnbig, Brushes.Black, 35, 1)
                    gb.DrawLine(rutopen, 35 + tix, 6, 55 + usnki, 6)
                    If fuu = "+" Then
                        gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50, 1)
                    Else
                        gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50, 1)
                    End If
                    gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110, 1)
                    gb.DrawLine(rutopen, usnki + 110 + 5, 6, usnki + 110 + ssnki + 25, 6)

                    gb.DrawLine(rutopen, 5, 53, usnki + 110 + ssnki + 30, 53)
                    rutobunyurikaenen = usnki + 110 + ssnki + 35
                    tix = (usnki + 110 + ssnki + 30 - snd.Length * 27) / 2
                    gb.DrawString(snd, fnbig, Brushes.Black, tix, 56)
                Else
                    gb.DrawString(sn + "(√", fnbig, Brushes.Black, 0, 1)
                    gb.DrawString(usn, fnbig, Brushes.Black, snKi + 50, 1)
                    gb.DrawLine(rutopen, snKi + 50 + tix, 6, snKi + 70 + usnki, 6)
                    If fuu = "+" Then
                        gb.DrawString("-√", fnbig, Brushes.Black, snKi + usnki + 65, 1)
                    Else
                        gb.DrawString("+√", fnbig, Brushes.Black, snKi + usnki + 65, 1)
                    End If
                    gb.DrawString(ssn, fnbig, Brushes.Black, snKi + usnki + 125, 1)
                    gb.DrawLine(rutopen, snKi + usnki + 125 + 5, 6, snKi + usnki + 125 + ssnki + 25, 6)
                    gb.DrawString(")", fnbig, Brushes.Black, snKi + usnki + 125 + ssnki + 25, 1)
                    gb.DrawLine(rutopen, 5, 53, snKi + usnki + 125 + ssnki + 50, 53)
                    rutobunyurikaenen = snKi + usnki + 125 + ssnki + 50
                    ' For sn "2", usn "7", ssn "3" and snd "5" the span is 27 + 27 + 125 + 27 + 45
                    ' = 251, and tix is (251 − 27) / 2 = 112.
                    tix = (snKi + usnki + 125 + ssnki + 45 - snd.Length * 27) / 2
                    gb.DrawString(snd, fnbig, Brushes.Black, tix, 56)
                End If

            Else
                If sn = "1" Then
                    gb.DrawString("-√", fnbig, Brushes.Black, 0, 1)
                    gb.DrawString(usn, fnbig, Brushes.Black, 65, 1)
                    gb.DrawLine(rutopen, 35 + tix + 30, 6, 55 + usnki + 30, 6)
                    If fuu = "+" Then
                        gb.DrawString("+√", fnbig, Brushes.Black, usnki + 50 + 30, 1)
                    Else
                        gb.DrawString("-√", fnbig, Brushes.Black, usnki + 50 + 30, 1)
                    End If
                    gb.DrawString(ssn, fnbig, Brushes.Black, usnki + 110 + 30, 1)
                    gb.DrawLine(rutopen, usnki + 110 + 5 + 30, 6, usnki + 110 + ssnki + 25 + 30, 6)

                    gb.DrawLine(rutopen, 5, 53, usnki + 110 + ssnki + 30 + 30, 53)
                    rutobunyurikaenen = usnki + 110 + ssnki + 35 + 30
                    tix = (usnki + 110 + ssnki + 30 - snd.Length * 27 + 60) / 2
                    gb.DrawString((Integer.Parse(snd) * -1).ToString, fnbig, Brushes.Black, tix, 56)
                Else

                    gb.DrawString(sn + "(-√", fnbig, Brushes.Black, 0, 1)
                    gb.DrawString(usn, fnbig, Brushes.Black, snKi + 50 + 30, 1)
                    gb.DrawLine(rutopen, snKi + 50 + 30 + tix, 6, snKi + 70 + 30 + usnki, 6)
                    If fuu = "+" Then
                        gb.DrawString("+√", fnbig, Brushes.Black, snKi + usnki + 65 + 30, 1)
                    Else
                        gb.DrawString("-√", fnbig, Brushes.Black, snKi + usnki + 65 + 30, 1)
                    End If
                    gb.DrawString(ssn, fnbig, Brushes.Black, snKi + usnki + 30 + 125, 1)

                    gb.DrawLine(rutopen, snKi + usnki + 125 + 5 + 30, 6, snKi + usnki + 125 + ssnki + 25 + 30, 6)
                    gb.DrawString(")", fnbig, Brushes.Black, snKi + usnki + 125 + ssnki + 25 + 30, 1)
                    gb.DrawLine(rutopen, 5, 53, snKi + usnki + 125 + ssnki + 50 + 30, 53)
                    rutobunyurikaenen = snKi + usnki + 125 + ssnki + 50 + 30
                    tix = (snKi + usnki + 125 + ssnki + 45 - snd.Length * 27 + 60) / 2
                    gb.DrawString((Integer.Parse(snd) * -1).ToString, fnbig, Brushes.Black, tix, 56)
                End If

            End If
        End If

        ggb.DrawImage(mgbb, itix, itiy)


    End Function

    ''' <summary>
    ''' Draws the square root of the fraction usn/ssn in parentheses, with an optional minus inside
    ''' and the exponent sisu when it is above 1. The parentheses and root sign are drawn once at
    ''' single-row size on g, then stretched to double height into mgbb so that they span both rows;
    ''' the fraction is then drawn on top. Returns the width. It returns 0 only when both usn and
    ''' ssn are empty.
    ''' </summary>
    Function rutobunkakko(itix As Integer, itiy As Integer, fugoa As Integer, usn As String, ssn As String, sisu As Integer) As Integer

        Dim ikati, st, hukaquan As Integer
        Dim kyokusnn As String
        ' The longer string sets the overline, the fraction bar and the closing parenthesis. When
        ' the lengths are equal, ssn is used.
        If usn.Length > ssn.Length Then
            kyokusnn = usn
        Else
            kyokusnn = ssn
        End If

        '空白だったら０
        If ssn = "" And usn = "" Then Return 0

        ' Whitens only the left 350 columns of the one-row scratch, which is exactly the region
        ' stretched below.
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)

        If fugoa = -1 Then
            '()に＋か－がつく
            g.DrawString("(  √", fnbig, Brushes.Black, 0, 0)
            ' hukaquan shifts everything after the root sign: 30 for the wider "(  √" and −2 for
            ' "(√".
            hukaquan = 30
        Else

            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            hukaquan = -2
        End If
        '√の後の)の長さ
        ikati = 38 + 27 * (kyokusnn.Length) + 17 + 20 + hukaquan

        ' For usn "2" and ssn "3" without a sign, the closing parenthesis goes at 38 + 27 + 17 +
        ' 20 − 2 = 100 on the one-row scratch.
        g.DrawString(")", fnbig, Brushes.Black, ikati, 0)


        ' The left 350 columns are stretched 2 down only, and bicubic interpolation smooths the
        ' enlarged glyphs. The mode stays set on gb for later calls.
        gb.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        gb.FillRectangle(Brushes.White, 0, 0, 1000, 160)
        gb.DrawImage(mgaa, New Rectangle(0, 0, 350, 160), New Rectangle(0, 0, 350, 80), GraphicsUnit.Pixel)
        If fugoa = -1 Then
            ' The minus is drawn after the stretch, so it keeps normal height, at y 25 between the
            ' two rows.
            gb.DrawString("-", fnbig, Brushes.Black, 20, 25)

        End If

        ' Whitens a 45×20 patch at the top, just right of the stretched root sign, before the
        ' overline at y 5 is drawn across it.
        gb.FillRectangle(Brushes.White, 56 + hukaquan, 0, 45, 20)
        gb.DrawLine(rutopen, 53 + hukaquan, 5, 27 * kyokusnn.Length + 78 + hukaquan, 5)
        gb.DrawLine(rutopen, 60 + hukaquan, 54, 27 * kyokusnn.Length + 75 + hukaquan, 54)
        ' st centres the shorter of usn and ssn by half the character-count difference at 27 px
        ' each.
        st = (Math.Abs(usn.Length - ssn.Length) * 27) / 2

        If usn.Length > ssn.Length Then

            gb.DrawString(usn, fnbig, Brushes.Black, 58 + hukaquan, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + st + hukaquan, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + st + hukaquan, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + hukaquan, 50)

        End If

        ' The exponent is drawn at row 0 in fnsisu; VB converts the Integer sisu to text for
        ' DrawString. For the "2"/"3" example the width is 38 + 27 + 60 − 2 = 123 with the
        ' exponent and 116 without it.
        If sisu > 1 Then
            gb.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * (kyokusnn.Length) + 55 + hukaquan, 0)
            rutobunkakko = 38 + 27 * (kyokusnn.Length) + 60 + hukaquan
        Else
            rutobunkakko = 38 + 27 * (kyokusnn.Length) + 53 + hukaquan
        End If
        ggb.DrawImage(mgbb, itix, itiy)


    End Function

    ''' <summary>
    ''' Draws √sn on one row and returns 38 + 27 per character + 10, which is 75 for "5". Returns 0
    ''' for an empty sn.
    ''' </summary>
    Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        '空白だったら０
        If sn = "" Then Return 0

        ' Clears the full one-row scratch, so a wider earlier formula is not copied along.
        g.FillRectangle(Brushes.White, 0, 0, 1000, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)

        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * (sn.Length) + 20 + 38, 5)
        ggb.DrawImage(mgaa, itix, itiy)

        ruto = 38 + 27 * (sn.Length) + 5 + 5


    End Function
    ''' <summary>
    ''' One-line (√sn1×√sn2), with the exponent sisu when sisu ≥ 2. For "2" and "3" the return
    ''' value is 251, or 271 with the exponent.
    ''' </summary>
    Function rutokakko3(itix As Integer, itiy As Integer, sn1 As String, sn2 As String, sisu As Integer) As Integer
        '空白だったら０
        If sn1 = "" Or sn2 = "" Then Return 0

        g.FillRectangle(Brushes.White, 0, 0, 1000, 80)
        g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn1, fnbig, Brushes.Black, 53, 0)
        g.DrawLine(rutopen, 58, 5, 27 * sn1.Length + 20 + 53, 5)
        Dim psn As Integer

        ' psn is where "×√" goes, 60 px after sn1's slot. Adding 72 afterwards moves it to just
        ' before sn2's overline, which starts at psn + 16.
        psn = 27 * (sn1.Length) + 60
        g.DrawString("×√", fnbig, Brushes.Black, psn, 0)
        g.DrawString(sn2, fnbig, Brushes.Black, psn + 90, 0)
        psn = psn + 72
        Dim sam As Integer
        sam = 27 * (sn2.Length) + psn
        g.DrawLine(rutopen, psn + 16, 5, sam + 38, 5)
        g.DrawString(")", fnbig, Brushes.Black, sam + 35, 0)
        If sisu < 2 Then
            sam = sam + 65
        Else
            g.DrawString(sisu, fnsisu, Brushes.Black, sam + 60, 0)
            sam = sam + 85
        End If
        ggb.DrawImage(mgaa, itix, itiy)

        rutokakko3 = sam

    End Function


    ''' <summary>
    ''' Draws (√sn), or (−√sn) when fugoa is −1, followed by the exponent sisu when it is above 1.
    ''' santen is the 30 px the minus adds. For "3" without a sign the ")" is at 53 + 27 + 17 = 97,
    ''' and the width is 130 with an exponent and 110 without. Returns 0 for an empty sn.
    ''' </summary>
    Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        '空白だったら０
        If sn = "" Then Return 0
        Dim santen As Integer

        g.FillRectangle(Brushes.White, 0, 0, 1000, 80)
        If fugoa = -1 Then
            '()に＋か－がつく
            g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
            santen = 30
        Else

            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            santen = 0
        End If

        g.DrawString(sn, fnbig, Brushes.Black, 53 + santen, 0)
        ' The overline starts 5 px into sn's slot and runs 20 px past its estimated text width.
        g.DrawLine(rutopen, 58 + santen, 5, 27 * sn.Length + 20 + 53 + santen, 5)

        g.DrawString(")", fnbig, Brushes.Black, 53 + 27 * sn.Length + 17 + santen, 0)

        Dim psn As Integer
        If sisu > 1 Then
            g.DrawString(sisu, fnsisu, Brushes.Black, 53 + 27 * sn.Length + 40 + santen, 0)
            psn = 53 + 27 * (sn.Length) + 50 + santen
        Else
            psn = 53 + 27 * (sn.Length) + 30 + santen
        End If

        ggb.DrawImage(mgaa, itix, itiy)
        rutokakko = psn


    End Function
    ''' <summary>
    ''' One-line √(ssn [²] ×nsn) under a single overline. A sisu above 1 is drawn as the exponent.
    ''' An empty ssn returns 0.
    ''' </summary>
    Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        '空白だったら０
        If ssn = "" Then Return 0

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)
        Dim nsn2 As String
        Dim nextki As Integer
        ' The exponent takes 21 px before "×nsn" and is drawn at y 6 in fnsisu.
        If sisu > 1 Then
            nextki = 21

            g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6)
        Else
            nextki = 0
        End If

        If nsn = "" Then
            nsn2 = ""
            ' With no nsn, nextki = −10 shortens both the overline and the returned width. This
            ' overrides the 21 set for the exponent, which has already been drawn. For ssn "3",
            ' sisu 1 and nsn "" the return value is 38 + 34 − 10 + 27 = 89. With nsn "2" and sisu
            ' 2 it is 38 + 54 + 34 + 21 + 27 = 174.
            nextki = -10
        Else
            nsn2 = "×" + nsn

        End If
        ' When nsn is empty an empty string is drawn here, so the only effect left is nextki's
        ' effect on the overline and the width.
        g.DrawString(nsn2, fnbig, Brushes.Black, 27 * ssn.Length + 38 + nextki, 0)

        g.DrawLine(rutopen, 38, 5, 27 * nsn2.Length + 60 + 22 + nextki + 27 * ssn.Length, 5)
        rutosoto = 38 + 27 * nsn2.Length + 34 + nextki + 27 * ssn.Length
        ggb.DrawImage(mgaa, itix, itiy)
    End Function



    ''' <summary>
    ''' 説明2
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Builds the same seven-band layout as Button1_Click; only the sign argument and the
        ' example numbers differ.
        Dim bp As Bitmap = New Bitmap(450, 500)
        Dim gp As Graphics = Graphics.FromImage(bp)
        gp.FillRectangle(Brushes.White, 0, 0, PictureBox1.Width, PictureBox1.Height)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("a＞0，c＞0とすると", fnbig, Brushes.Black, 0, 0)
        gp.DrawImage(rutovas, 0, 0, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ' fu = -1 gives the denominator √(a+c)−√a, and the later steps multiply by the conjugate
        ' with "+".
        rutobunyuri(0, 0, -1, "c", "a+c", "a")
        gp.DrawImage(rutovas, 0, 30, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("=", fnbig, Brushes.Black, 0, 25)
        rutobunyurika(50, 0, -1, "c", "a+c", "a")
        gp.DrawImage(rutovas, 0, 100, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("=", fnbig, Brushes.Black, 0, 25)
        rutobunyurikago(50, 0, -1, "c", "a+c", "a")
        gp.DrawImage(rutovas, 0, 170, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("=", fnbig, Brushes.Black, 0, 25)
        rutobunyurikaen(50, 0, -1, "c", "a+c", "a", "c")

        gp.DrawImage(rutovas, 0, 240, 350, 200)

        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("=", fnbig, Brushes.Black, 0, 25)
        rutobunyurikaenenen(50, 0, -1, "1", "a+c", "a", "1")
        gp.DrawImage(rutovas, 0, 310, 350, 200)
        'よって
        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("よって，", fnbig, Brushes.Black, 0, 25)
        Dim ggx As Integer = rutobunyuri(250, 0, -1, "c", "a+c", "a") + 250
        ggb.DrawString("=", fnbig, Brushes.Black, ggx, 25)
        rutobunyurikaenenen(ggx + 30, 0, -1, "1", "a+c", "a", "1")
        gp.DrawImage(rutovas, 0, 380, 350, 200)


        ggb.FillRectangle(Brushes.White, 0, 0, 1000, 110)
        ggb.DrawString("     例)", fnbig, Brushes.Black, 0, 25)
        ' For "7" and "2" the width is 114 + 27 + 27 + 43 = 211, so ggx is 461 and the result
        ' starts at 491.
        ggx = rutobunyuri(250, 0, -1, "5", "7", "2") + 250
        ggb.DrawString("=", fnbig, Brushes.Black, ggx, 25)
        rutobunyurikaenenen(ggx + 30, 0, -1, "1", "7", "2", "1")
        gp.DrawImage(rutovas, 0, 450, 350, 200)


        ' As in Button1_Click, the old image is disposed before bp replaces it.
        gp.Dispose()
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = bp

    End Sub
End Class
