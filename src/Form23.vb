Imports System.Drawing.Drawing2D
Public Class Form23
    ''' <summary>
    ''' Composite image shown in PictureBox1 after Button1 runs. Button1 scales three rows from
    ''' rutovas into it at y offsets 15, 70 and 125.
    ''' </summary>
    Public canvas As Bitmap = New Bitmap(490, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Scratch strip for one row of an expression at a time. The ruto* functions paste their pieces
    ''' into it through ggb, and callers then copy it onto canvas, so each row must be finished and
    ''' copied before the next row clears it.
    ''' </summary>
    Dim rutovas As Bitmap = New Bitmap(490, 400)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    ''' <summary>
    ''' 350×80 tile where a single-line root is drawn before it is pasted into rutovas. Every
    ''' single-line ruto* function clears it first, so its contents only last until the next call.
    ''' </summary>
    Dim mgaa As Bitmap = New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' 350×160 tile for two-row fraction roots. rutobun and rutobunkakko build it by stretching
    ''' mgaa, while rutobun2 draws it directly.
    ''' </summary>
    Dim mgbb As Bitmap = New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim img13 As New Bitmap(214, 57)
    Dim g13 As Graphics = Graphics.FromImage(img13)
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    Dim rutopen As Pen = New Pen(Color.Black, 4)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 20)
    Dim fnt3 As New Font("ＭＳ Ｐゴシック", 18)
    Dim sosu(26) As Integer
    Dim rnd As New Random
    Dim fatai As Integer
    Private Sub Form23_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The image is first copied into a new Bitmap, and only its scaled pixels are kept in
        ' img13. That means disposing the copy does not affect PictureBox2.
        Dim imga As New Bitmap(Form21.PictureBox1.Image)

        g13.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g13.DrawImage(imga, 0, 0, 300, 60)
        imga.Dispose()
        PictureBox2.Image = img13

        ' The "=" labels stay blank until Button1 fills in the rows.
        Label1.Text = ""
        Label2.Text = ""
    End Sub

    ''' <summary>
    ''' Builds three rows from the values read from Form21: the two terms side by side, the
    ''' coefficients grouped in parentheses before one root, and the result hifu with the root. Each
    ''' row clears the top 600×160 of rutovas, draws, then scales the strip into a 350×250 area of
    ''' canvas.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fatai1 As Integer = Form21.fa1
        Dim fatai2 As Integer = Form21.fa2
        Dim bati2 As Integer = Form21.ba1
        Dim s1d As String = Form21.f1
        Dim s2d As String = Form21.f2
        Dim sss As String = Form21.b1
        Dim s1, s2, s4 As Integer
        Dim hifu As String = Form21.nakast
        Dim mae As String = Form21.kota1st
        ' A bare sign or empty first coefficient becomes an explicit 1 so that the width
        ' arithmetic below has real characters to measure. An empty s2d is left as it is.
        If s1d = "" Then s1d = "1"
        If s1d = "-" Then s1d = "-1"
        If s2d = "+" Then s2d = "+1"
        If s2d = "-" Then s2d = "-1"

        ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
        ggb.DrawString(s1d, fnbig, Brushes.Black, 0, 0)
        ' Widths assume 27 px per fnbig character. For s1d "-1", s1 = 2×27+8 = 62. For sss "2",
        ' ruto returns 38+27+10 = 75, so s2d starts at x 137.
        s1 = s1d.Length * 27 + 8
        s2 = ruto(s1, 0, sss)
        ggb.DrawString(s2d, fnbig, Brushes.Black, s1 + s2, 0)
        ' The second root sits 18 px left of the reserved width. For s2d "+1", s4 = 81, so the
        ' root is drawn at 62+75+81-18 = 200.
        s4 = s2d.Length * 27 + 27
        Dim i As Integer = ruto(s1 + s2 + s4 - 18, 0, sss)
        s4 = s1 + s2 + s4 + i
        gg.DrawImage(rutovas, 0, 15, 350, 250)
        Label1.Text = "="
        ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
        ' For s1d "-1" and s2d "+1", s5 is "(-1+1)", length 6. That gives s1 = 162-22 = 140, and
        ' the root is drawn at x 148.
        Dim s5 As String = "(" + s1d + s2d + ")"
        ggb.DrawString(s5, fnbig, Brushes.Black, 0, 0)
        s1 = s5.Length * 27 - 22
        s2 = ruto(s1 + 8, 0, sss)
        gg.DrawImage(rutovas, 0, 70, 350, 250)
        Label2.Text = "="
        ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
        ' The general form "hifu√sss" is drawn first. The checks below then wipe it for the values
        ' 1, -1 and 0 and redraw a simpler form: the root alone, "-" with the root at x 30, or
        ' just "0".
        ggb.DrawString(hifu, fnbig, Brushes.Black, 0, 0)
        s1 = hifu.Length * 27
        ruto(s1 + 8, 0, sss)
        If hifu = "1" Then
            ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
            ruto(0, 0, sss)
        End If
        If hifu = "-1" Then
            ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
            ggb.DrawString("-", fnbig, Brushes.Black, 0, 0)
            ruto(30, 0, sss)
        End If
        If hifu = "0" Then
            ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
            ggb.DrawString("0", fnbig, Brushes.Black, 0, 0)
        End If
        gg.DrawImage(rutovas, 0, 125, 350, 250)
        PictureBox1.Image = canvas
    End Sub

    ''' <summary>
    ''' Lays out "√a × √b = √ab" using each call's returned width. ruto returns 75 for "a", so "×"
    ''' goes at 75 and √b at 125. The "=" goes at 75+75+80 = 230 and √ab at 270. Afterwards the top
    ''' 450×100 of rutovas is cleared again.
    ''' </summary>
    Sub jyouhou()
        Dim img As New Bitmap(200, 100)
        Dim gaa As Graphics = Graphics.FromImage(img)
        Dim s2 As Integer
        ggb.FillRectangle(Brushes.White, 0, 0, 150, 100)
        s2 = ruto(0, 0, "a")
        ggb.DrawString("×", fnbig, Brushes.Black, s2, 0)
        Dim s3 As Integer = ruto(s2 + 50, 0, "b")
        ggb.DrawString("=", fnbig, Brushes.Black, s2 + s3 + 80, 0)
        ruto(s2 + s3 + 120, 0, "ab")
        gaa.DrawImage(rutovas, 5, 5, 150, 220)
        gaa.FillRectangle(Brushes.Blue, 135, 0, 140, 60)
        ggb.FillRectangle(Brushes.White, 0, 0, 450, 100)
    End Sub

    ''' <summary>
    ''' Counts occurrences by how much shorter the string gets once ssc is removed. For "a×b×c" and
    ''' "×", that is 5-3 = 2. A multi-character ssc gives the count times its length.
    ''' </summary>
    Function countchar(ss As String, ssc As String) As Integer
        Dim ss2 As String
        ss2 = ss.Replace(ssc, "")
        Return ss.Length - ss2.Length
    End Function

    ''' <summary>
    ''' Estimates drawn width in pixels: 30 per ordinary character, 31 per ×, ÷ or full-width ＋, 18
    ''' per minus or parenthesis, 15 per half-width space and 40 per full-width space, plus 7. An
    ''' ASCII "+" counts as an ordinary character. Example: "(-3)" is 30+3×18+7 = 91.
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
        Return mozi * 30 + keisu * 31 + hugosu * 18 + hankk * 15 +
               zenkk * 40 + 7
    End Function

    Function rutonaka2(itix As Integer, itiy As Integer, fugo As Integer, sn As String) As Integer
        Dim s1 As Integer
        Dim s3 As String
        Dim hosei As Integer
        If sn = "" Then Return 0
        ' A negative radicand is shown as "(-n)" squared, and hosei shifts the exponent and bar to
        ' fit. For "3" with fugo -1 the return is 38+108+11-4 = 153.
        If fugo = -1 Then
            s3 = "(-" + sn + ")"
            hosei = -4
        Else
            s3 = sn
            hosei = 14
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(s3, fnbig, Brushes.Black, 38, 0)
        ' The exponent sits just past the radicand, 8 px back plus hosei. The bar end below uses
        ' the same hosei, so both move together.
        g.DrawString("2", fnsisu, Brushes.Black, 27 * s3.Length + 38 - 8 + hosei, 6)
        g.DrawLine(rutopen, 38, 5, 27 * s3.Length + 20 + 38 + hosei, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        s1 = 38 + 27 * s3.Length + 11 + hosei
        Return s1
    End Function
    ''' <summary>
    ''' Draws a fraction of two separate roots, with the shorter one centred by half the length
    ''' difference. The result is converted to Integer with banker's rounding: a difference of 1
    ''' gives 13.5→14, and 3 gives 40.5→40.
    ''' </summary>
    Function rutobun2(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim s1, s2 As Integer
        Dim lname As String
        If usn = "" Or ssn = "" Then Return 0
        If usn.Length > ssn.Length Then
            lname = usn
        Else
            lname = ssn
        End If
        s2 = Math.Abs(usn.Length - ssn.Length) * 27 / 2
        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        If usn.Length > ssn.Length Then
            gb.DrawString("√", fnbig, Brushes.Black, 0, 0)
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 1)
            gb.DrawLine(rutopen, 38, 5, 27 * usn.Length + 20 + 38, 5)
            gb.DrawString("√", fnbig, Brushes.Black, s2, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38 + s2, 56)
            gb.DrawLine(rutopen, 38 + s2, 60, 27 * ssn.Length + 20 + 38 + s2, 60)
        Else
            gb.DrawString("√", fnbig, Brushes.Black, s2, 0)
            gb.DrawString(usn, fnbig, Brushes.Black, 38 + s2, 1)
            gb.DrawLine(rutopen, 38 + s2, 5, 27 * usn.Length + 20 + 38 + s2, 5)
            gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
            gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)
        End If
        ' The fraction bar at y 53 spans the longer radicand plus 10 px. The returned width is
        ' likewise based on the longer one.
        gb.DrawLine(rutopen, 5, 53, 27 * lname.Length + 20 + 38 + 10, 53)
        ggb.DrawImage(mgbb, itix, itiy)
        s1 = 38 + 27 * lname.Length + 20
        Return s1
    End Function

    ''' <summary>
    ''' Draws √ssn, with an optional exponent, followed by "×nsn", all under one bar. Example: ssn
    ''' "3", nsn "2", sisu 1 returns 38+54+34+0+27 = 153.
    ''' </summary>
    Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        Dim s1 As Integer
        Dim sss As String
        Dim nsen As Integer
        If ssn = "" Then Return 0 ' zero nara shuuryou
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)
        ' sisu is drawn as the exponent, and the "×" part moves past it.
        If sisu > 1 Then
            nsen = 21
            g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6)
        Else
            nsen = 0
        End If
        ' With no factor the "×" is dropped, and nsen -10 pulls the bar and width in.
        If nsn = "" Then
            sss = ""
            nsen = -10
        Else
            sss = "×" + nsn
        End If
        g.DrawString(sss, fnbig, Brushes.Black, 27 * ssn.Length + 38 + nsen, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sss.Length + 82 + nsen + 27 * ssn.Length, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        s1 = 38 + 27 * sss.Length + 34 + nsen + 27 * ssn.Length
        Return s1
    End Function
    ''' <summary>
    ''' Draws √(nsn×ssn). Whenever sisu &gt; 1 the exponent drawn is the literal "2", and nsen adds
    ''' 7 px to the bar and the width. Example: "2" and "3" return 38+81+38 = 157, or 164 with the
    ''' exponent.
    ''' </summary>
    Function rutosoto2(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        Dim s1 As Integer
        If nsn = "" Or ssn = "" Then Return 0 ' zero nara shuuryou
        Dim sss As String = nsn + "×" + ssn
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sss, fnbig, Brushes.Black, 38, 0)
        Dim nsen As Integer
        If sisu > 1 Then
            nsen = 7
            g.DrawString("2", fnsisu, Brushes.Black, 27 * sss.Length + 20 + 38 + 7 + nsen, 6)
        Else
            nsen = 0
        End If
        g.DrawLine(rutopen, 38, 5, 27 * sss.Length + 20 + 38 + 28 + nsen, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        s1 = 38 + 27 * sss.Length + 10 + 18 + 10 + nsen
        Return s1
    End Function

    ''' <summary>
    ''' Three factors under one bar, returning nothing drawn and 0 if any factor is empty. For
    ''' "2×3×5" (length 5) the width is 38+135+60 = 233.
    ''' </summary>
    Function ruto3(itix As Integer, itiy As Integer, sn1 As String, sn2 As String, sn3 As String) As Integer
        Dim s1 As Integer
        If sn1 = "" Or sn2 = "" Or sn3 = "" Then Return 0
        Dim sss As String = sn1 + "×" + sn2 + "×" + sn3
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sss, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sss.Length + 30 + 76, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        s1 = 38 + 27 * sss.Length + 10 + 28 + 22
        Return s1
    End Function
    ''' <summary>
    ''' Basic root used by Button1 and jyouhou. It returns 38 px for the sign, 27 per character, and
    ''' a 10 px gap; "12" gives 102. An empty sn draws nothing and returns 0, so callers' next x
    ''' offset does not advance.
    ''' </summary>
    Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        Dim s1 As Integer
        If sn = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        s1 = 38 + 27 * sn.Length + 10
        Return s1
    End Function

    ''' <summary>
    ''' Draws "(√n)" or "(-√n)", with s2 = 30 making room for the minus, and an optional exponent
    ''' after ")". Example: sn "5", fugoa -1, sisu 2 puts ")" at 127 and the exponent at 150, and
    ''' returns 160.
    ''' </summary>
    Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        Dim s1, s2 As Integer
        If sn = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        If fugoa = -1 Then
            g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
            s2 = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            s2 = 0
        End If
        g.DrawString(sn, fnbig, Brushes.Black, 53 + s2, 0)
        g.DrawLine(rutopen, 58 + s2, 5, 27 * sn.Length + 73 + s2, 5)
        g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + s2, 0)
        If sisu > 1 Then
            g.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + s2, 0)
            s1 = 38 + 27 * sn.Length + 65 + s2
        Else
            s1 = 38 + 27 * sn.Length + 45 + s2
        End If
        ggb.DrawImage(mgaa, itix, itiy)
        Return s1
    End Function

    ''' <summary>
    ''' Returns 0 only when both parts are empty. With one part empty it still draws the sign and
    ''' bars.
    ''' </summary>
    Function rutobun(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim s1, s2 As Integer
        Dim lname As String
        If usn.Length > ssn.Length Then
            lname = usn
        Else
            lname = ssn
        End If
        If ssn = "" And usn = "" Then Return 0 ' zero nara shuuryou

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        ' Stretching the 350×80 tile to 350×160 doubles the √ glyph's height so it spans both
        ' rows. The white patch then erases the top of the stretched glyph where the radicand
        ' goes, and two bars are drawn at y 5 and y 54.
        gb.InterpolationMode = InterpolationMode.HighQualityBicubic
        gb.DrawImage(mgaa, 0, 0, 350, 160)
        gb.FillRectangle(Brushes.White, 38, 0, 45, 20)
        gb.DrawLine(rutopen, 35, 5, 27 * lname.Length + 20 + 38, 5)
        gb.DrawLine(rutopen, 40, 54, 27 * lname.Length + 20 + 35, 54)
        ' The shorter of numerator and denominator is offset right by half the length difference,
        ' rounded as in rutobun2.
        s2 = Math.Abs(usn.Length - ssn.Length) * 27 / 2
        If usn.Length > ssn.Length Then
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38 + s2, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 38 + s2, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 50)
        End If
        ggb.DrawImage(mgbb, itix, itiy)
        s1 = 38 + 27 * lname.Length + 15
        Return s1
    End Function

    ''' <summary>
    ''' Same two-row layout as rutobun inside parentheses. For fugoa -1, "(  √" leaves room for a
    ''' "-" drawn after the stretch at (20,25), and s3 = 30. Otherwise s3 = -2.
    ''' </summary>
    Function rutobunkakko(itix As Integer, itiy As Integer, fugoa As Integer, usn As String, ssn As String,
                          sisu As Integer) As Integer
        Dim s1, s2, s3 As Integer
        Dim lname As String
        If usn.Length > ssn.Length Then
            lname = usn
        Else
            lname = ssn
        End If
        If ssn = "" And usn = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)

        If fugoa = -1 Then
            g.DrawString("(  √", fnbig, Brushes.Black, 0, 0)
            s3 = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            s3 = -2
        End If
        s1 = 38 + 27 * lname.Length + 17 + 20 + s3
        ' ")" is drawn into mgaa before the stretch so it is doubled in height with the √. With
        ' lname length 2 and fugoa 1, it lands at 38+54+37-2 = 127.
        g.DrawString(")", fnbig, Brushes.Black, s1, 0)
        gb.InterpolationMode = InterpolationMode.HighQualityBicubic
        gb.DrawImage(mgaa, 0, 0, 350, 160)
        If fugoa = -1 Then gb.DrawString("-", fnbig, Brushes.Black, 20, 25)
        gb.FillRectangle(Brushes.White, 56 + s3, 0, 45, 20)
        gb.DrawLine(rutopen, 53 + s3, 5, 27 * lname.Length + 78 + s3, 5)
        gb.DrawLine(rutopen, 60 + s3, 54, 27 * lname.Length + 75 + s3, 54)
        s2 = Math.Abs(usn.Length - ssn.Length) * 27 / 2
        If usn.Length > ssn.Length Then
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + s3, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + s2 + s3, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + s2 + s3, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + s3, 50)
        End If
        ' The exponent adds 7 px to the returned width. With lname length 2 and fugoa 1, the width
        ' is 150 with an exponent and 143 without.
        If sisu > 1 Then
            gb.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * lname.Length + 55 + s3, 0)
            s1 = 38 + 27 * lname.Length + 60 + s3
        Else
            s1 = 38 + 27 * lname.Length + 53 + s3
        End If
        ggb.DrawImage(mgbb, itix, itiy)
        Return s1
    End Function

    ''' <summary>
    ''' Opens Form16 without closing this form.
    ''' </summary>
    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        Form16.Show()
    End Sub

End Class
