' Draws a chain of square-root expressions as a picture, one row at a time, and sets Label1 to
' Label4 to "=" as the rows are produced. Button1_Click reads its numbers and strings from Form31
' and picks a layout by monpattern. For each row it whitens the shared rutovas band, places pieces
' left to right, and copies the band onto canvas at that row's height. Each ruto* helper does the
' same three things: it wipes a scratch bitmap (mgaa for one line, mgbb for a fraction), draws a
' radical sign, text and bars there, and stamps the result onto rutovas. It then returns a width,
' which the caller adds to its x position for the next piece. Widths are estimates of 27 pixels
' per character and 38 for the radical sign in the 40-point font.
Imports System.Drawing.Drawing2D

Public Class Form33
    ''' <summary>
    ''' Final picture shown in PictureBox1. Button1_Click copies every row onto it, and nothing in
    ''' this form clears it between clicks.
    ''' </summary>
    Public canvas As New Bitmap(520, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Working band for one row. Every ruto* helper stamps onto it through ggb, so a row must be
    ''' whitened before its first piece is drawn.
    ''' </summary>
    Dim rutovas As New Bitmap(520, 400)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    ''' <summary>
    ''' One-line scratch bitmap drawn through g. ruto, rutosoto, rutosoto2, ruto3, rutokakko and
    ''' rutonaka2 reuse it, so its content only lasts until the next of those calls.
    ''' </summary>
    Dim mgaa As New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Two-line scratch bitmap drawn through gb, used for fractions. The top line sits near y 0,
    ''' the fraction line at y 53 and the bottom line near y 55.
    ''' </summary>
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)

    ''' <summary>
    ''' Small copy of Form31's picture, filled once in form33_Load and shown in PictureBox2.
    ''' </summary>
    Dim img13 As New Bitmap(214, 57)
    Dim g13 As Graphics = Graphics.FromImage(img13)
    ''' <summary>
    ''' Main glyph font. The 27-pixels-per-character and 38-pixel radical widths used throughout are
    ''' sized to it.
    ''' </summary>
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    ''' <summary>
    ''' Smaller font used only for exponents.
    ''' </summary>
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    ''' <summary>
    ''' Four-pixel pen for radical bars and fraction lines.
    ''' </summary>
    Dim rutopen As New Pen(Color.Black, 4)

    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 20)
    Dim fnt3 As New Font("ＭＳ Ｐゴシック", 18)
    Dim sosu(26) As Integer
    Dim rnd As New Random
    ''' <summary>
    ''' Button1_Click declares its own local fatai, so that method never changes this field.
    ''' </summary>
    Dim fatai As Integer


    ''' <summary>
    ''' Prepares the thumbnail and blanks the five labels before any row has been drawn.
    ''' </summary>
    Private Sub form33_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Copies Form31.PictureBox1's image into a new bitmap so that it can be drawn and then
        ' disposed independently.
        Dim mm As New Bitmap(Form31.PictureBox1.Image)
        g13.InterpolationMode = InterpolationMode.HighQualityBicubic
        ' The image is scaled to 300x60, but img13 is only 214x57, so the right and bottom of the
        ' scaled image fall outside it.
        g13.DrawImage(mm, 0, 0, 300, 60)
        ' img13 already holds the drawn pixels, so the copy can be released here.
        mm.Dispose()
        PictureBox2.Image = img13
        Label1.Text = ""
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        Label5.Text = ""
    End Sub

    ''' <summary>
    ''' Builds every row for the current Form31 values. Each row follows the same order: whiten
    ''' rutovas from (0,0) to (600,160), draw the pieces, then run gg.DrawImage(rutovas, 0, y, 350,
    ''' 250). That copy scales 520x400 down to 350x250, so the 160-pixel white band becomes 100
    ''' pixels tall. A row placed 70 below the one before it therefore paints over that row's bottom
    ''' 30 pixels.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fa1 As Integer = Form31.fa1
        Dim fa2 As Integer = Form31.fa2
        Dim ba1 As Integer = Form31.ba1
        Dim ba2 As Integer = Form31.ba2
        Dim fatai, itix, itiy1, itiy2, itiy3 As Integer
        Dim f1st As String = Form31.f1
        Dim f2st As String = Form31.f2
        Dim b1st As String = Form31.b1
        Dim b2st As String = Form31.b2
        Dim fugo2, fugofa As Integer
        fugo2 = Form31.fugo2
        Dim monpattern, kota1, kota2, ffa2 As Integer
        monpattern = Form31.monpattern
        Dim kota1st, kota2st As String
        kota1 = Form31.kota1
        kota2 = Form31.kota2
        fugofa = Form31.fugofa
        ffa2 = Form31.ffa2

        Dim fugofu, fugofuku As String
        Dim ff1 As String = Form31.ff1


        ' A missing or bare-minus leading coefficient becomes an explicit "1" or "-1", so its
        ' drawn width is never zero.
        If f1st = "" Then f1st = "1"
        If f1st = "-" Then f1st = "-1"

        ' Any fugo2 other than -1 gives "+".
        If fugo2 = -1 Then
            fugofu = "-"
        Else
            fugofu = "+"
        End If
        ' Only the values 1, 2 and 3 draw anything. Any other value still reaches the PictureBox1
        ' assignment after the Select, with canvas left as it was.
        Select Case monpattern

            Case 1
                ' In this layout the last row's coefficient comes from Form31.nakast, not from
                ' kota2.
                kota2st = Form31.nakast
                kota1st = Form31.kota1st
                ' A bare sign is turned into "+1" or "-1" so that its length matches a one-digit
                ' term in the width estimate of the third row.
                If f2st = "+" Then f2st = "+1"
                If f2st = "-" Then f2st = "-1"

                ' The fill runs past rutovas's 520-pixel width and is clipped, so the whole top
                ' band is whitened.
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ggb.DrawString(f1st, fnbig, Brushes.Black, 0, 25)
                ' This is the x position just after the coefficient, which is drawn at y 25 to
                ' line up with the middle of a two-line fraction. For example, "-1" gives 2*27+8 =
                ' 62.
                fatai = f1st.Length * 27 + 8
                ' ruto returns the radical's width: b1st "3" gives 38+27+10 = 75. The sign then
                ' goes at 62+75 = 137.
                Dim mojisita As Integer = ruto(fatai, 25, b1st)
                ggb.DrawString(fugofu, fnbig, Brushes.Black, fatai + mojisita, 25)
                ' 54 minus the 18 below puts the fraction 36 pixels after the start of the sign:
                ' 62+75+36 = 173 in the example above.
                itix = 36 + 18
                ' The numerator is |fa2*ba1|. rutoyurika turns the two "1" arguments into an empty
                ' denominator coefficient and a plain √b1st factor.
                itiy1 = rutoyurika(fatai + mojisita + itix - 18, 0, Math.Abs(fa2 * ba1).ToString, "1", "1", b1st)
                ' First row at the top of canvas.
                gg.DrawImage(rutovas, 0, 0, 350, 250)
                Label1.Text = "="

                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ggb.DrawString(f1st, fnbig, Brushes.Black, 0, 25)
                fatai = f1st.Length * 27 + 8
                Dim naibusita As Integer = ruto(fatai, 25, b1st)
                ggb.DrawString(fugofu, fnbig, Brushes.Black, fatai + naibusita, 25)
                itix = 36 + 18
                ' Same first half as the row above, but the fraction is drawn by rutoyurika1,
                ' which writes its bottom line without radicals.
                itiy2 = rutoyurika1(fatai + naibusita + itix - 18, 0, Math.Abs(fa2 * ba1).ToString, "1", "1", b1st)
                gg.DrawImage(rutovas, 0, 70, 350, 250)
                Label2.Text = "="

                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ' This row has no fraction, so it is drawn at y 0 rather than 25.
                ggb.DrawString(f1st, fnbig, Brushes.Black, 0, 0)
                fatai = f1st.Length * 27 + 8
                Dim si As Integer = ruto(fatai, 0, b1st)
                ggb.DrawString(f2st, fnbig, Brushes.Black, fatai + si, 0)
                ' The terms are placed one after another: f2st "+1" gives 2*27+27 = 81, so the
                ' next radical starts 81-18 = 63 pixels after the end of √b1st.
                itix = f2st.Length * 27 + 27
                itiy3 = ruto(fatai + si + itix - 18, 0, b1st)
                gg.DrawImage(rutovas, 0, 150, 350, 250)

                Label3.Text = "="

                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ' fugofu is reused to hold the bracketed sum, for example "(2+1)".
                fugofu = "(" + f1st + f2st + ")"
                ggb.DrawString(fugofu, fnbig, Brushes.Black, 0, 0)
                ' Brackets are narrower than 27 pixels, hence the -22. "(2+1)" gives 5*27-22 =
                ' 113, and the radical goes at 121.
                fatai = fugofu.Length * 27 - 22
                Dim f1siti As Integer = ruto(fatai + 8, 0, b1st)
                gg.DrawImage(rutovas, 0, 210, 350, 250)

                Label4.Text = "="

                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ' kota2st is drawn with √b1st after it. The three checks below then replace this
                ' drawing for the coefficients 1, -1 and 0.
                ggb.DrawString(kota2st, fnbig, Brushes.Black, 0, 0)
                fatai = kota2st.Length * 27
                Dim kotasita As Integer = ruto(fatai + 8, 0, b1st)
                ' For "1" the band is whitened again and only √b1st is drawn, starting at x 0.
                If kota2st = "1" Then
                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    ruto(0, 0, b1st)
                End If
                If kota2st = "-1" Then
                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    ggb.DrawString("-", fnbig, Brushes.Black, 0, 0)
                    ruto(30, 0, b1st)
                End If
                If kota2st = "0" Then
                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    ggb.DrawString("0", fnbig, Brushes.Black, 0, 0)
                End If
                ' Last row of this layout, at y 280.
                gg.DrawImage(rutovas, 0, 280, 350, 250)

            ' Same first row as layout 1, but with f2st as the numerator. What follows depends on
            ' whether ba1 equals kota2.
            Case 2
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ggb.DrawString(f1st, fnbig, Brushes.Black, 0, 25)
                fatai = f1st.Length * 27 + 8
                Dim bu1 As Integer = ruto(fatai, 25, b1st)

                ggb.DrawString(fugofu, fnbig, Brushes.Black, fatai + bu1, 25)
                itix = 36 + 18
                itiy1 = rutoyurika(fatai + bu1 + itix - 18, 0, f2st, "1", "1", b1st)
                gg.DrawImage(rutovas, 0, 0, 350, 250)
                Label1.Text = "="

                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ggb.DrawString(f1st, fnbig, Brushes.Black, 0, 25)
                fatai = f1st.Length * 27 + 8
                Dim bu2 As Integer = ruto(fatai, 25, b1st)

                ggb.DrawString(fugofu, fnbig, Brushes.Black, fatai + bu2, 25)
                itix = 36 + 18
                itiy2 = rutoyurika1(fatai + bu2 + itix - 18, 0, f2st, "1", "1", b1st)
                gg.DrawImage(rutovas, 0, 70, 350, 250)
                ' When the denominators already match, two more rows follow at y 140 and 210.
                If ba1 = kota2 Then
                    Label2.Text = "="
                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)

                    If fugo2 = -1 Then
                        ' Example: fa1 = 2, ba1 = 3, fa2 = 1 and fugo2 = -1 give "(6-1)". This is
                        ' drawn over √b1st with b1st as its denominator.
                        fugofuku = "(" + (fa1 * ba1).ToString() + "-" + fa2.ToString + ")"
                    Else
                        fugofuku = "(" + (fa1 * ba1).ToString() + "+" + fa2.ToString + ")"
                    End If
                    itix = rutobun4(0, 0, fugofuku, b1st, b1st)
                    gg.DrawImage(rutovas, 0, 140, 350, 250)
                    Label3.Text = "="

                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    ' A -1 fugofa draws a minus at y 25, level with the fraction's middle, and
                    ' shifts the fraction right by 30 pixels.
                    If fugofa = -1 Then
                        ggb.DrawString("-", fnbig, Brushes.Black, 0, 25)
                        itix = rutobun4(30, 0, kota1.ToString(), kota2.ToString(), b1st)
                    Else
                        itix = rutobun4(0, 0, kota1.ToString(), kota2.ToString(), b1st)
                    End If
                    gg.DrawImage(rutovas, 0, 210, 350, 250)

                Else

                    ' In this branch the row drawn at y 70 just above is painted over by a new row
                    ' at the same place.
                    Label2.Text = "="

                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    ggb.DrawString(f1st, fnbig, Brushes.Black, 0, 25)
                    fatai = f1st.Length * 27 + 8
                    Dim bu3 As Integer = ruto(fatai, 25, b1st)
                    ggb.DrawString(fugofu, fnbig, Brushes.Black, fatai + bu3, 25)
                    itix = 36 + 18
                    ' rutobun4 draws ffa2√b1st over kota2. If kota2 is 1, there is no bottom line
                    ' and the piece drops 25 pixels.
                    itiy3 = rutobun4(fatai + bu3 + itix - 18, 0, ffa2.ToString, kota2.ToString, b1st)
                    gg.DrawImage(rutovas, 0, 70, 350, 250)

                    If fugo2 = -1 Then
                        fugofuku = "(" + (fa1 * kota2).ToString() + "-" + ffa2.ToString + ")"
                    Else
                        fugofuku = "(" + (fa1 * kota2).ToString() + "+" + ffa2.ToString + ")"
                    End If
                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    ' Same bracket as the matching step above, but built from fa1*kota2 and ffa2
                    ' and placed over kota2.
                    itix = rutobun4(0, 0, fugofuku, kota2.ToString, b1st)
                    gg.DrawImage(rutovas, 0, 140, 350, 250)
                    Label3.Text = "="

                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    If fugofa = -1 Then
                        ggb.DrawString("-", fnbig, Brushes.Black, 0, 25)
                        itix = rutobun4(30, 0, kota1.ToString(), kota2.ToString(), b1st)
                    Else
                        itix = rutobun4(0, 0, kota1.ToString(), kota2.ToString(), b1st)
                    End If
                    gg.DrawImage(rutovas, 0, 210, 350, 250)
                End If

            ' Layout 3 uses b2st as the second radical and denominator.
            Case 3
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ggb.DrawString(f1st, fnbig, Brushes.Black, 0, 25)
                fatai = f1st.Length * 27 + 8
                Dim bu1 As Integer = ruto(fatai, 25, b1st)
                ggb.DrawString(fugofu, fnbig, Brushes.Black, fatai + bu1, 25)
                itix = 36 + 18
                ' The fraction is moved 3 pixels further right than in layouts 1 and 2 (offset -15
                ' instead of -18).
                itiy1 = rutoyurika(fatai + bu1 + itix - 15, 0, "1", "1", f2st, b2st)
                gg.DrawImage(rutovas, 0, 0, 350, 250)
                Label1.Text = "="

                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)

                ggb.DrawString(f1st, fnbig, Brushes.Black, 0, 25)
                fatai = f1st.Length * 27 + 8
                Dim bu2 As Integer = ruto(fatai, 25, b1st)

                ggb.DrawString(fugofu, fnbig, Brushes.Black, fatai + bu2, 25)
                itix = 36 + 18
                ' The numerator coefficient "1" is dropped inside rutobun4, so this draws √b1st
                ' over b2st.
                itiy2 = rutobun4(fatai + bu2 + itix - 15, 0, "1", b2st, b1st)
                gg.DrawImage(rutovas, 0, 70, 350, 250)
                Label2.Text = "="

                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                If fugo2 = -1 Then
                    ' The bracket always ends in 1, for example fa1 = 2 and ba2 = 5 give "(10+1)".
                    fugofuku = "(" + (fa1 * ba2).ToString() + "-1)"
                Else
                    fugofuku = "(" + (fa1 * ba2).ToString() + "+1)"
                End If
                itix = rutobun4(0, 0, fugofuku, b2st, b1st)
                gg.DrawImage(rutovas, 0, 140, 350, 250)
                Label3.Text = "="

                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                If fugofa = -1 Then
                    ggb.DrawString("-", fnbig, Brushes.Black, 0, 25)
                    ' ff1 is taken from Form31 as an already formatted string.
                    itix = rutobun4(30, 0, ff1, b2st, b1st)

                Else
                    itix = rutobun4(0, 0, ff1, b2st, b1st)

                End If
                gg.DrawImage(rutovas, 0, 210, 350, 250)


        End Select

        ' canvas is assigned even when no layout case matched.
        PictureBox1.Image = canvas

    End Sub

    ''' <summary>
    ''' Draws musn√usn, with mssn under a fraction line when mssn is not "1", and returns the
    ''' piece's width. An empty usn draws nothing and returns 0.
    ''' </summary>
    Public Function rutobun4(itix As Integer, itiy As Integer, musn As String, mssn As String, usn As String) As Integer
        ' A coefficient of "1" is not shown.
        If musn = "1" Then musn = ""
        Dim mojisu As String
        Dim itix2 As Integer
        Dim siba As Integer

        ' With no denominator the piece is one line tall. siba moves it down 25 so it lines up
        ' with text that callers draw at y 25.
        If mssn = "1" Then
            siba = 25
        End If
        If usn = "" Then
            itix2 = 0
        Else

            mojisu = usn + musn
            ' This centers the denominator under the numerator. For musn "2", usn "3" and mssn
            ' "3": |1+1+1-1|*27/2+10 = 37. CInt rounds halves to even, so 23.5 becomes 24.
            Dim haba As Integer = CInt(Math.Abs(usn.Length + musn.Length + 1 - mssn.Length) * 27 / 2 + 10)
            gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
            gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
            gb.DrawString("√", fnbig, Brushes.Black, musn.Length * 27, 0)
            gb.DrawString(usn, fnbig, Brushes.Black, musn.Length * 27 + 38, 1)
            ' The bar starts after the coefficient and radical and runs 20 pixels past the
            ' radicand.
            gb.DrawLine(rutopen, 38 + musn.Length * 27, 5, 27 * usn.Length + 20 + 38 + musn.Length * 27, 5)

            ' An mssn of "1" skips the bottom line and the fraction line.
            If mssn = "1" Then
            Else
                gb.DrawString(mssn, fnbig, Brushes.Black, haba, 55)
                gb.DrawLine(rutopen, 5, 53, 27 * mojisu.Length + 20 + 38 + 2, 53)
            End If
            ' mgbb is stamped whole, so its white area covers the band to its right and below it.
            ggb.DrawImage(mgbb, itix, itiy + siba)
            ' Example: "2" and "3" give 38+27*2+15 = 107.
            itix2 = 38 + 27 * mojisu.Length + 15
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Composes √a × √b = √ab on rutovas, copies it into a local bitmap, and whitens that part of
    ''' rutovas again. Only the whitened rutovas and the last drawing on mgaa remain after it
    ''' returns.
    ''' </summary>
    Public Sub jyouhou()
        Dim mgcc As New Bitmap(200, 100)
        Dim gc As Graphics = Graphics.FromImage(mgcc)

        Dim mjsn As String
        ggb.FillRectangle(Brushes.White, 0, 0, 150, 100)
        ' ruto(0,0,"a") returns 38+27+10 = 75, so "×" goes at 75 and √b at 125. "=" goes at
        ' 75+75+80 = 230 and √ab at 270.
        Dim ji1 As Integer = ruto(0, 0, "a")
        ggb.DrawString("×", fnbig, Brushes.Black, ji1, 0)
        Dim ji2 As Integer = ruto(ji1 + 50, 0, "b")
        ggb.DrawString("=", fnbig, Brushes.Black, ji1 + ji2 + 80, 0)
        mjsn = "ab"
        Dim ji3 As Integer = ruto(ji1 + ji2 + 120, 0, mjsn)

        ' The 520x400 band is squeezed into 150x220, and the blue fill then covers the right part
        ' of it.
        gc.DrawImage(rutovas, 5, 5, 150, 220)
        gc.FillRectangle(Brushes.Blue, 135, 0, 140, 60)

        ' This clears the band used above so that the next row starts white.
        ggb.FillRectangle(Brushes.White, 0, 0, 450, 100)

    End Sub
    ''' <summary>
    ''' Counts occurrences by removing them all and comparing lengths. A multi-character ssc returns
    ''' occurrences times its length, and an empty ssc makes String.Replace throw.
    ''' </summary>
    Public Function countchar(ss As String, ssc As String) As Integer
        Dim ss2 As String = ss.Replace(ssc, "")
        Return ss.Length - ss2.Length
    End Function
    ''' <summary>
    ''' Estimates a string's drawn width in pixels from character classes: 30 for an ordinary
    ''' character, 31 for the full-width operators, 18 for "-" and brackets, 15 for a space and 40
    ''' for an ideographic space, plus 7. For example, "2×(3)" gives 2*30+31+2*18+7 = 134.
    ''' </summary>
    Public Function dotsu(sss As String) As Integer
        Dim kakek, waroki, tasub, keisu, hugor, kakkoa, kakkob, hugosu As Integer
        Dim hankk, zenkk As Integer
        Dim mozi As Integer
        kakek = countchar(sss, "×")
        waroki = countchar(sss, "÷")
        tasub = countchar(sss, "＋")
        keisu = kakek + waroki + tasub
        ' Only the ASCII hyphen is counted here. An ASCII "+" is counted as an ordinary character,
        ' because only the full-width "＋" is counted above it.
        hugor = countchar(sss, "-")
        kakkoa = countchar(sss, "(")
        kakkob = countchar(sss, ")")
        hugosu = hugor + kakkoa + kakkob
        hankk = countchar(sss, " ")
        ' U+3000 is the ideographic space.
        zenkk = countchar(sss, ChrW(&H3000))

        mozi = sss.Length - keisu - hugosu - hankk - zenkk
        Return mozi * 30 + keisu * 31 + hugosu * 18 + hankk * 15 + zenkk * 40 + 7
    End Function

    ''' <summary>
    ''' Draws √sn² or √(-sn)², with the "2" exponent under the bar, and returns the width. An empty
    ''' sn draws nothing and returns 0.
    ''' </summary>
    Public Function rutonaka2(itix As Integer, itiy As Integer, fugo As Integer, sn As String) As Integer
        Dim fugof As String
        Dim itix2 As Integer
        Dim hosei As Integer

        If sn = "" Then
            itix2 = 0
        Else
            If fugo = -1 Then
                fugof = "(-" + sn + ")"
                ' hosei moves the exponent and the end of the bar: -4 after a closing bracket, 14
                ' after a plain number.
                hosei = -4
            Else
                fugof = sn
                hosei = 14
            End If

            g.FillRectangle(Brushes.White, 0, 0, mgaa.Width, mgaa.Height)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            g.DrawString(fugof, fnbig, Brushes.Black, 38, 0)
            ' The exponent sits 8 pixels before the end of the radicand text, shifted by hosei.
            g.DrawString("2", fnsisu, Brushes.Black, 27 * fugof.Length + 38 - 8 + hosei, 6)

            ' The bar stretches by hosei as well, so it still covers the exponent.
            g.DrawLine(rutopen, 38, 5, 27 * fugof.Length + 20 + 38 + hosei, 5)
            ggb.DrawImage(mgaa, itix, itiy)

            ' Examples: sn "3" with fugo 1 gives 38+27+11+14 = 90, and with fugo -1 "(-3)" gives
            ' 38+108+11-4 = 153.
            itix2 = 38 + 27 * fugof.Length + 11 + hosei
        End If
        Return itix2

    End Function

    ''' <summary>
    ''' Draws √usn over √ssn and returns the width of the wider line. Either string empty gives 0.
    ''' </summary>
    Public Function rutobun2(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim mojisu As String
        Dim itix2, a1 As Integer

        If usn = "" Or ssn = "" Then
            itix2 = 0
        Else
            If usn.Length > ssn.Length Then
                mojisu = usn
            Else
                mojisu = ssn
            End If
            ' This centers the shorter line. The Double result is rounded into an Integer, so a
            ' one-character difference gives 13.5, which becomes 14.
            a1 = Math.Abs(usn.Length - ssn.Length) * 27 / 2
            gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
            If usn.Length > ssn.Length Then

                gb.DrawString("√", fnbig, Brushes.Black, 0, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38, 1)
                gb.DrawLine(rutopen, 38, 5, 27 * usn.Length + 20 + 38, 5)
                gb.DrawString("√", fnbig, Brushes.Black, a1, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a1, 56)
                gb.DrawLine(rutopen, 38 + a1, 60, 27 * ssn.Length + 20 + 38 + a1, 60)
            Else
                gb.DrawString("√", fnbig, Brushes.Black, a1, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + a1, 1)
                gb.DrawLine(rutopen, 38 + a1, 5, 27 * usn.Length + 20 + 38 + a1, 5)
                gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
                gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)
            End If

            ' The fraction line follows the longer radicand plus 10 pixels.
            gb.DrawLine(rutopen, 5, 53, 27 * mojisu.Length + 20 + 38 + 10, 53)
            ggb.DrawImage(mgbb, itix, itiy)

            ' Example: usn "12" and ssn "3" give 38+54+20 = 112.
            itix2 = 38 + 27 * mojisu.Length + 20
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Draws √(ssn × nsn) with a small exponent sisu after ssn whenever sisu is above 1. An empty nsn
    ''' drops the "×" and pulls the bar end and returned width back by 10.
    ''' </summary>
    Public Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        Dim mojisu As String
        Dim itix2, a1 As Integer

        ' An empty ssn draws nothing and returns 0, even when nsn is set.
        If ssn = "" Then
            itix2 = 0
        Else
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)

            If sisu > 1 Then
                a1 = 21
                ' The exponent is the number sisu itself, drawn just after ssn.
                g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6)
            Else
                a1 = 0
            End If

            If nsn = "" Then
                mojisu = ""
                ' This replaces the exponent's 21, so an empty nsn with sisu 2 gives ssn "2" a
                ' width of 38+0+34-10+27 = 89.
                a1 = -10
            Else
                mojisu = "×" + nsn
            End If
            g.DrawString(mojisu, fnbig, Brushes.Black, 27 * ssn.Length + 38 + a1, 0)

            g.DrawLine(rutopen, 38, 5, 27 * mojisu.Length + 82 + a1 + 27 * ssn.Length, 5)
            ggb.DrawImage(mgaa, itix, itiy)

            ' Example: ssn "2", nsn "3" and sisu 1 give 38+54+34+0+27 = 153, and sisu 2 gives 174.
            itix2 = 38 + 27 * mojisu.Length + 34 + a1 + 27 * ssn.Length
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Draws √(nsn×ssn), with a literal "2" exponent whenever sisu is above 1, not sisu's value.
    ''' Either string empty gives 0.
    ''' </summary>
    Public Function rutosoto2(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        Dim mojisu As String
        Dim itix2, a1 As Integer

        If nsn = "" Or ssn = "" Then
            itix2 = 0
        Else
            mojisu = nsn + "×" + ssn
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            g.DrawString(mojisu, fnbig, Brushes.Black, 38, 0)

            If sisu > 1 Then
                a1 = 7
                g.DrawString("2", fnsisu, Brushes.Black, 27 * mojisu.Length + 20 + 38 + 7 + a1, 6)
            Else
                a1 = 0
            End If

            ' The bar runs 28 pixels past the spot where the exponent would go, so the exponent
            ' always lies under it.
            g.DrawLine(rutopen, 38, 5, 27 * mojisu.Length + 20 + 38 + 28 + a1, 5)
            ggb.DrawImage(mgaa, itix, itiy)

            ' Example: "2" and "3" give mojisu "2×3", so 38+81+38 = 157, or 164 with the exponent.
            itix2 = 38 + 27 * mojisu.Length + 10 + 18 + 10 + a1
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Draws √(sn1×sn2×sn3). Any empty factor gives 0.
    ''' </summary>
    Public Function ruto3(itix As Integer, itiy As Integer, sn1 As String, sn2 As String, sn3 As String) As Integer
        Dim mojisu As String
        Dim itix2 As Integer

        If sn1 = "" Or sn2 = "" Or sn3 = "" Then
            itix2 = 0
        Else
            mojisu = sn1 + "×" + sn2 + "×" + sn3

            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            g.DrawString(mojisu, fnbig, Brushes.Black, 38, 0)

            g.DrawLine(rutopen, 38, 5, 27 * mojisu.Length + 30 + 46 + 30, 5)
            ggb.DrawImage(mgaa, itix, itiy)

            ' Example: "2", "3" and "5" give 38+27*5+60 = 233.
            itix2 = 38 + 27 * mojisu.Length + 10 + 28 + 22
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' The basic piece: a radical over sn, stamped at (itix, itiy). Most rows chain these calls by
    ''' adding the returned width to x.
    ''' </summary>
    Public Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        Dim itix2 As Integer

        If sn = "" Then
            itix2 = 0
        Else
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            g.DrawString(sn, fnbig, Brushes.Black, 38, 0)

            ' The bar begins where the text begins and runs 20 pixels past its estimated end.
            g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)
            ggb.DrawImage(mgaa, itix, itiy)
            ' Examples: "3" gives 75 and "12" gives 102. An empty sn draws nothing and returns 0.
            itix2 = 38 + 27 * sn.Length + 10
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Draws (√sn) or (-√sn), with sisu as an exponent after the closing bracket when it is above
    ''' 1.
    ''' </summary>
    Public Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        Dim itix2, a1, a3 As Integer

        If sn = "" Then
            itix2 = 0
        Else
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            ' A -1 fugoa adds the minus inside the bracket and moves everything after it right by
            ' 30.
            If fugoa = -1 Then
                g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
                a1 = 30
            Else
                g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
                a1 = 0
            End If
            g.DrawString(sn, fnbig, Brushes.Black, 53 + a1, 0)
            ' The bar spans only the radicand, between the radical and the closing bracket.
            g.DrawLine(rutopen, 58 + a1, 5, 27 * sn.Length + 73 + a1, 5)
            g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + a1, 0)
            If sisu > 1 Then
                g.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + a1, 0)
                ' Example: sn "3", fugoa 1 and sisu 2 give 38+27+65 = 130. Without the exponent
                ' the result is 20 smaller.
                a3 = 38 + 27 * sn.Length + 65 + a1
            Else
                a3 = 38 + 27 * sn.Length + 45 + a1
            End If
            ggb.DrawImage(mgaa, itix, itiy)
            itix2 = a3
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Draws one tall radical over a usn/ssn fraction. It returns 0 only when both strings are
    ''' empty, so a single empty side still draws.
    ''' </summary>
    Public Function rutobun(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim mojisu As String
        Dim itix2, a1 As Integer

        ' mojisu only supplies the longer length for the bars and the returned width.
        If usn.Length > ssn.Length Then
            mojisu = usn
        Else
            mojisu = ssn
        End If

        If ssn = "" And usn = "" Then
            itix2 = 0
        Else

            ' The radical is drawn on mgaa and then stretched to twice its height into mgbb, so
            ' one sign spans both lines. Because mgaa was whitened first, the stretched copy also
            ' clears all of mgbb.
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            gb.InterpolationMode = InterpolationMode.HighQualityBicubic
            gb.DrawImage(mgaa, 0, 0, 350, 160)
            ' This erases the stretched top of the glyph where the bar is drawn.
            gb.FillRectangle(Brushes.White, 38, 0, 45, 20)
            gb.DrawLine(rutopen, 35, 5, 27 * mojisu.Length + 20 + 38, 5)
            gb.DrawLine(rutopen, 40, 54, 27 * mojisu.Length + 20 + 35, 54)
            ' This centers the shorter side. The Double is rounded into the Integer, so 13.5
            ' becomes 14.
            a1 = (Math.Abs(usn.Length - ssn.Length)) * 27 / 2
            If usn.Length > ssn.Length Then
                gb.DrawString(usn, fnbig, Brushes.Black, 38, 3)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a1, 50)
            Else
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + a1, 3)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38, 50)
            End If

            ggb.DrawImage(mgbb, itix, itiy)
            ' Example: "12" over "5" gives 38+54+15 = 107.
            itix2 = 38 + 27 * mojisu.Length + 15
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Bracketed version of rutobun, with an optional minus and exponent. Only the brackets and the
    ''' radical are stretched.
    ''' </summary>
    Public Function rutobunkakko(itix As Integer, itiy As Integer, fugoa As Integer, usn As String, ssn As String, sisu As Integer) As Integer
        Dim mojisu As String
        Dim itix2, a1, a3, a4 As Integer

        If usn.Length > ssn.Length Then
            mojisu = usn
        Else
            mojisu = ssn
        End If

        If ssn = "" And usn = "" Then
            itix2 = 0
        Else
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)

            If fugoa = -1 Then
                ' The two spaces leave room for the minus. That minus is drawn later on mgbb, so
                ' it keeps normal height.
                g.DrawString("(  " + "√", fnbig, Brushes.Black, 0, 0)
                a1 = 30
            Else
                g.DrawString("(" + "√", fnbig, Brushes.Black, 0, 0)
                a1 = -2
            End If

            ' The closing bracket is placed from the longer line's length, 37 pixels past the end
            ' of that text plus a1.
            a3 = 38 + 27 * mojisu.Length + 17 + 20 + a1
            g.DrawString(")", fnbig, Brushes.Black, a3, 0)

            gb.InterpolationMode = InterpolationMode.HighQualityBicubic
            gb.DrawImage(mgaa, 0, 0, 350, 160)
            If fugoa = -1 Then
                gb.DrawString("-", fnbig, Brushes.Black, 20, 25)
            End If
            ' This erases the stretched glyph tops above the radicand, as in rutobun.
            gb.FillRectangle(Brushes.White, 56 + a1, 0, 45, 20)
            gb.DrawLine(rutopen, 53 + a1, 5, 27 * mojisu.Length + 78 + a1, 5)
            gb.DrawLine(rutopen, 60 + a1, 54, 27 * mojisu.Length + 75 + a1, 54)
            ' This centers the shorter line under or over the longer one.
            a4 = (Math.Abs(usn.Length - ssn.Length)) * 27 / 2
            If usn.Length > ssn.Length Then
                gb.DrawString(usn, fnbig, Brushes.Black, 58 + a1, 3)
                gb.DrawString(ssn, fnbig, Brushes.Black, 58 + a4 + a1, 50)
            Else
                gb.DrawString(usn, fnbig, Brushes.Black, 58 + a4 + a1, 3)
                gb.DrawString(ssn, fnbig, Brushes.Black, 58 + a1, 50)
            End If

            ' Example: usn "1", ssn "2", fugoa 1 and sisu 2 give 38+27+60-2 = 123. Without the
            ' exponent the result is 7 smaller.
            If sisu > 1 Then
                gb.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * mojisu.Length + 55 + a1, 0)
                a3 = 38 + 27 * mojisu.Length + 60 + a1
            Else
                a3 = 38 + 27 * mojisu.Length + 53 + a1
            End If
            ggb.DrawImage(mgbb, itix, itiy)

            itix2 = a3
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Draws musn√(usn×ssn) over mssn×ssn, with no radical on the bottom line. A usn of "1" leaves
    ''' just √ssn on top. Either usn or ssn empty gives 0.
    ''' </summary>
    Public Function rutoyurika1(itix As Integer, itiy As Integer, musn As String, mssn As String, usn As String, ssn As String) As Integer
        Dim itix2, a1, a3, a4 As Integer
        Dim mojisu As String
        ' A "1" coefficient on either line is hidden.
        If musn = "1" Then musn = ""
        If mssn = "1" Then mssn = ""
        If usn = "" Or ssn = "" Then
            itix2 = 0
        Else
            ' mojisu is only measured, to set the fraction line and the returned width.
            If usn = "1" Then
                If musn.Length > mssn.Length Then
                    mojisu = musn + "√" + ssn
                Else
                    mojisu = mssn + "×" + ssn
                End If
            Else
                If usn.Length + musn.Length > mssn.Length Then
                    mojisu = musn + "√×" + usn + ssn
                Else
                    mojisu = mssn + "×" + ssn
                End If

            End If

            ' a1 is the offset that centers the narrower line under the wider one, counting the
            ' "×" when usn is shown.
            If usn = "1" Then
                a1 = (Math.Abs(musn.Length - mssn.Length)) * 27 / 2
            Else
                a1 = (Math.Abs(usn.Length + musn.Length + 1 - mssn.Length)) * 27 / 2
            End If
            gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
            Dim ssss As String
            If usn = "1" Then
                ssss = ssn
            Else
                ssss = usn + "×" + ssn
            End If
            ' This compares the estimated widths of the top and bottom lines: the wider line
            ' starts at x 0, and the other line is shifted right by a1.
            If (usn.Length + musn.Length) * 27 + 38 > (mssn.Length + ssn.Length) * 27 Then

                gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
                a3 = musn.Length * 27
                gb.DrawString("√", fnbig, Brushes.Black, a3, 0)
                gb.DrawString(ssss, fnbig, Brushes.Black, a3 + 38, 1)
                gb.DrawLine(rutopen, 38 + a3, 5, 27 * ssss.Length + 20 + 38 + a3 + 20, 5)

                a4 = mssn.Length * 27
                ' Example: musn "6", mssn "1", usn "1" and ssn "3". Here 2*27+38 = 92 is greater
                ' than 27, so the top line "6√3" sits at the left. The empty mssn is drawn at 24,
                ' and "3" below it at 38+14+0+2 = 54.
                gb.DrawString(mssn, fnbig, Brushes.Black, a1 + 10, 55)
                ' With no bottom coefficient the "×" is left out and ssn follows directly.
                If mssn = "" Then
                    gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a1 + a4 + 2, 56)
                Else
                    gb.DrawString("×", fnbig, Brushes.Black, a1 + a4 + 10, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a1 + a4 + 12 + 10, 56)
                End If

            Else
                gb.DrawString(musn, fnbig, Brushes.Black, a1, 0)

                a3 = musn.Length * 27
                gb.DrawString("√", fnbig, Brushes.Black, a3 + a1, 0)
                gb.DrawString(ssss, fnbig, Brushes.Black, 38 + a1 + a3, 1)
                gb.DrawLine(rutopen, 38 + a1 + a3, 5, 27 * ssss.Length + 20 + 38 + a1 + a3 + 20, 5)

                a4 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                If mssn = "" Then
                    gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a4 + 2, 56)
                Else
                    gb.DrawString("×", fnbig, Brushes.Black, a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a4 + 12, 56)
                End If
            End If

            ' For the same example, "6√3" has length 3, so the line ends at 81+58 = 139 and the
            ' width returned below is 134.
            gb.DrawLine(rutopen, 5, 53, 27 * mojisu.Length + 20 + 38, 53)
            ggb.DrawImage(mgbb, itix, itiy)
            itix2 = 38 + 27 * mojisu.Length + 15
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Draws musn√usn×√ssn over mssn√ssn×√ssn and returns its width. Either usn or ssn empty gives
    ''' 0.
    ''' </summary>
    Public Function rutoyurika(itix As Integer, itiy As Integer, musn As String, mssn As String, usn As String, ssn As String) As Integer
        Dim itix2, a1, a3, a4 As Integer
        Dim mojisu As String
        ' A "1" coefficient is hidden on either line.
        If musn = "1" Then musn = ""
        If mssn = "1" Then mssn = ""
        If usn = "" Or ssn = "" Then
            itix2 = 0
        Else
            ' mojisu is only measured, to set the fraction line and the returned width. Note that
            ' its second form repeats ssn.
            If usn.Length + musn.Length > ssn.Length + mssn.Length Then
                mojisu = usn + musn + "×√" + ssn
            Else
                mojisu = ssn + mssn + "×√" + ssn
            End If

            ' This centers the shorter line. Halves are rounded to even when stored in the
            ' Integer.
            a1 = (Math.Abs(usn.Length + musn.Length - ssn.Length - mssn.Length)) * 27 / 2
            gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
            ' A usn of "1" means there is no first radical on top, so the numerator becomes
            ' musn×√ssn.
            If usn = "1" Then

                ' Example from layout 1: musn "6", mssn "" and ssn "3" give |1+0+2-1|*27/2 = 27,
                ' so "6" is drawn at x 27.
                Dim b2 As Integer = (Math.Abs(ssn.Length + mssn.Length + 2 - musn.Length) * 27 / 2)
                ' The else branch is taken only when musn is more than 20 characters longer than
                ' ssn.
                If musn.Length <= ssn.Length + 20 Then

                    gb.DrawString(musn, fnbig, Brushes.Black, b2, 0)
                    a3 = musn.Length * 27
                    gb.DrawString("×√", fnbig, Brushes.Black, a3 + b2, 0)
                    gb.DrawString(ssn, fnbig, Brushes.Black, a3 + 90 + b2, 1)
                    gb.DrawLine(rutopen, 8 + a3 + 90 + b2, 5, a3 + ssn.Length * 27 + 90 + 20 + b2, 5)

                    a4 = mssn.Length * 27
                    gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                    gb.DrawString("√", fnbig, Brushes.Black, a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a4, 56)
                    gb.DrawLine(rutopen, 38 + a4, 60, 27 * ssn.Length + 20 + 38 + a4, 60)

                    gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a4 + 90, 56)
                    gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + a4 + 90 + 8, 60, 27 * ssn.Length + 20 + 38 + a4 + ssn.Length * 27 + 90 + 8, 60)

                Else
                    gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
                    a3 = musn.Length * 27
                    gb.DrawString("×√", fnbig, Brushes.Black, a3, 0)
                    gb.DrawString(ssn, fnbig, Brushes.Black, a3 + 90, 1)
                    gb.DrawLine(rutopen, 8 + a3 + 90 + b2, 5, a3 + ssn.Length * 27 + 90 + 20, 5)

                    a4 = mssn.Length * 27
                    gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                    gb.DrawString("√", fnbig, Brushes.Black, a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a4, 56)
                    gb.DrawLine(rutopen, 38 + a4, 60, 27 * ssn.Length + 20 + 38 + a4, 60)

                    gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a4 + 90, 56)
                    gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + a4 + 90 + 8, 60, 27 * ssn.Length + 20 + 38 + a4 + ssn.Length * 27 + 90 + 8, 60)
                End If

                ' With no bottom coefficient, the width is measured from ssn×√ssn alone. In the
                ' example this makes mojisu "3×√3" of length 4.
                If mssn = "" Then
                    mojisu = ssn + "×√" + ssn
                End If


                ' With no top coefficient either, the block is redrawn from white, and the top
                ' becomes a single √ssn centered over the bottom line.
                If musn = "" Then
                    gb.FillRectangle(Brushes.White, 0, 0, 350, 160)

                    a4 = mssn.Length * 27
                    gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                    gb.DrawString("√", fnbig, Brushes.Black, a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a4, 56)
                    gb.DrawLine(rutopen, 38 + a4, 60, 27 * ssn.Length + 20 + 38 + a4, 60)

                    gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a4 + 90, 56)
                    gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + a4 + 90 + 8, 60, 27 * ssn.Length + 20 + 38 + a4 + ssn.Length * 27 + 90 + 8, 60)

                    ' Here a3 is still musn.Length*27, which is 0 because musn is empty.
                    a1 = (27 * ssn.Length + 38 + a4 + 60) / 2
                    gb.DrawString("√", fnbig, Brushes.Black, a1, 0)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 35 + a1, 1)
                    gb.DrawLine(rutopen, 8 + a3 + 35 + a1, 5, a3 + ssn.Length * 27 + 35 + 20 + a1, 5)

                End If

            Else
                ' The wider line starts at x 0, and the narrower one is shifted right by a1.
                If usn.Length + musn.Length > ssn.Length + mssn.Length Then
                    gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
                    a3 = musn.Length * 27
                    gb.DrawString("√", fnbig, Brushes.Black, a3, 0)
                    gb.DrawString(usn, fnbig, Brushes.Black, a3 + 38, 1)
                    gb.DrawLine(rutopen, 38 + a3, 5, 27 * usn.Length + 20 + 38 + a3, 5)

                    gb.DrawString("×√", fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + a3, 0)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + a3 + 90, 1)
                    gb.DrawLine(rutopen, 27 * usn.Length + 8 + 38 + a3 + 90, 5, 27 * usn.Length + 8 + 38 + a3 + ssn.Length * 27 + 90 + 20, 5)

                    a4 = mssn.Length * 27
                    gb.DrawString(mssn, fnbig, Brushes.Black, a1, 55)
                    gb.DrawString("√", fnbig, Brushes.Black, a1 + a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a1 + a4, 56)
                    gb.DrawLine(rutopen, 38 + a1 + a4, 60, 27 * ssn.Length + 20 + 38 + a1 + a4, 60)

                    gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a1 + a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a1 + a4 + 90, 56)
                    gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + a1 + a4 + 90 + 8, 60, 27 * ssn.Length + 20 + 38 + a1 + a4 + ssn.Length * 27 + 90 + 8, 60)

                Else
                    gb.DrawString(musn, fnbig, Brushes.Black, a1, 0)
                    a3 = musn.Length * 27
                    gb.DrawString("√", fnbig, Brushes.Black, a3 + a1, 0)
                    gb.DrawString(usn, fnbig, Brushes.Black, 38 + a1 + a3, 1)
                    gb.DrawLine(rutopen, 38 + a1 + a3, 5, 27 * usn.Length + 20 + 38 + a1 + a3, 5)

                    gb.DrawString("×√", fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + a1 + a3, 0)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + a1 + a3 + 90, 1)
                    gb.DrawLine(rutopen, 27 * usn.Length + 8 + 38 + a3 + 90 + a1, 5, 27 * usn.Length + 8 + 38 + a3 + ssn.Length * 27 + 90 + a1 + 20, 5)

                    a4 = mssn.Length * 27
                    gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                    gb.DrawString("√", fnbig, Brushes.Black, a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 38 + a4, 56)

                    gb.DrawLine(rutopen, 38 + a4, 60, 27 * ssn.Length + 20 + 38 + a4, 60)

                    gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a4, 55)
                    gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + a4 + 90, 56)
                    gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + a4 + 90, 60, 27 * ssn.Length + 20 + 38 + a4 + ssn.Length * 27 + 90 + 8, 60)

                End If
            End If
            ' In the layout 1 example, mojisu of length 4 ends this line at 108+113 = 221.
            gb.DrawLine(rutopen, 5, 53, 27 * mojisu.Length + 20 + 38 + 55, 53)
            ggb.DrawImage(mgbb, itix, itiy)
            ' For the same example the width returned is 38+108+65 = 211.
            itix2 = 38 + 27 * mojisu.Length + 20 + 45
        End If
        Return itix2
    End Function

    ''' <summary>
    ''' Opens Form16 through its default instance.
    ''' </summary>
    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click
        Form16.Show()
    End Sub
End Class
