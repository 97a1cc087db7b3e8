''' <summary>
''' Generates drill problems that show a number over a sum or difference of square roots, or of a
''' root and a whole number, and asks for the answer with the denominator rationalized; it draws
''' each problem as a bitmap, checks the typed answer and keeps a score. Button1_Click picks one of
''' six patterns, draws it into rutovas through the ruto* helpers and stores the expected answer in
''' kota1st, kota2st and kotanaka. kurikaito compares the answer boxes against those strings, paints
''' the typed answer beside the problem and passes the marked image to reportmondai. Each problem is
''' tiled into canvasall, shown in Form42's PictureBox1, at a cell computed from monsu. The uekai
''' field selects the integer or fraction input layout and bunseikirikae switches it, while han,
''' kaitohan and kaisetu decide when Enter may check and when monsu advances. The drawing helpers
''' share scratch bitmaps and their Graphics objects, so each helper must finish copying into
''' rutovas before the next one starts.
''' </summary>
Public Class Form41
    '乱数を作成
    Dim rnd As New Random()
    Dim fatai As Integer
    '問題を作成
    Public fa1, ba1, fa2, ba2 As Integer
    ''' <summary>
    ''' monsu is the 1-based record cell of the current problem, and monsux and monsuy are its
    ''' column (1 to 3) and row (1 to 10) in canvasall. A value above 30 makes Button1_Click show
    ''' Form44 instead of building a new problem.
    ''' </summary>
    Public monsu, monsux, monsuy As Integer
    ''' <summary>
    ''' The value 3 selects the integer layout (TextBox5 then TextBox8) and 2 selects the fraction
    ''' layout (TextBox7 then TextBox3, over TextBox6). bunseikirikae switches between the two, and
    ''' kurikaito uses this value to choose both the comparison and the drawing.
    ''' </summary>
    Public uekai As Integer
    Public fugo1, fugo2 As Integer
    ''' <summary>
    ''' In patterns 5 and 6 these hold the numerator and the denominator difference after their
    ''' common factor is divided out; ff1 and ff2 are their strings.
    ''' </summary>
    Public ffa1, ffa2 As Integer
    Public kotafugo As String
    Public nakast As String
    Public fugof, fugob As String
    Public f1, b1, f2, b2 As String
    ''' <summary>
    ''' kota1st and kota2st are the two accepted orders of the answer's terms, written with their
    ''' signs, for example "√7-2" and "-2+√7".
    ''' </summary>
    Public kota1st, kota2st, kotanaka As String
    Public ff1, ff2 As String

    Dim sosu(26) As Integer
    Public fugofa, fugoba As Integer
    Public kota1, kota2, kotafu, kotafugoa As Integer
    ''' <summary>
    ''' naka is the denominator that rationalizing produces: fa1 - ba1 in patterns 1, 2, 5 and 6,
    ''' and fa1 - ba1 * ba1 in patterns 3 and 4. yaku is the factor removed from it in patterns 5
    ''' and 6.
    ''' </summary>
    Public fukai, yaku, yaku2, zenkai, soto, naka, kotasoto, kotasita As Integer
    ''' <summary>
    ''' The record image is sized from Form42's PictureBox1 when this form is created. monde and
    ''' reportmondai paint each problem into a 200 by 50 cell of it, with columns 250 pixels apart
    ''' and rows 50 pixels apart.
    ''' </summary>
    Public canvasall As New Bitmap(Form42.PictureBox1.Width, Form42.PictureBox1.Height)
    ''' <summary>
    ''' Button3 toggles this flag; while it is true, monde and reportmondai show Form42.
    ''' </summary>
    Public kirokuhyouji As Boolean
    ''' <summary>
    ''' True while Enter may check the current problem. Button1_Click sets it for a new problem,
    ''' kurikaito sets it again after rejecting an empty answer, and each check clears it.
    ''' </summary>
    Public han As Boolean
    Public sspeed As Integer
    ''' <summary>
    ''' kaitohan becomes True once kurikaito has checked the problem, and kaisetu becomes True once
    ''' Button6 has opened Form43 for it. Button1_Click reads the pair to decide whether monsu still
    ''' needs to advance.
    ''' </summary>
    Public kaitohan, kaisetu As Boolean
    ''' <summary>
    ''' Holds 1 to 6 and selects which of the six problem forms Button1_Click builds.
    ''' </summary>
    Public monpattern As Integer
    Public sisu1, sisu2 As Integer
    Public maeato As Integer
    Public kotafugokai As Boolean
    Public canvas As New Bitmap(800, 130)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' rutovas is the problem picture shown in PictureBox1, and every ruto* helper ends by copying
    ''' its scratch bitmap into it at the position it was given.
    ''' </summary>
    Dim rutovas As New Bitmap(800, 130)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    ''' <summary>
    ''' mgaa (drawn through g) is 350 by 80 scratch space for one-line root pieces, and mgbb (drawn
    ''' through gb) is 350 by 160 space for two-line fractions. The helpers overwrite these before
    ''' drawing, so their contents stay valid only until the next helper call.
    ''' </summary>
    Dim mgaa As New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    'フォントの設定
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    ''' <summary>
    ''' fnsisu draws the small exponents, and fnbig and fnt are the large fonts used for the problem
    ''' text and for the answer that kurikaito draws.
    ''' </summary>
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    ''' <summary>
    ''' This 4-pixel pen draws every radical overline and fraction bar, both in the problem and in
    ''' the drawn answer.
    ''' </summary>
    Dim rutopen As New Pen(Color.Black, 4)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 20)
    ''' <summary>
    ''' uekai is set to 2 so that the bunseikirikae call at the end turns it into 3, which opens the
    ''' form in the integer layout with all answer boxes cleared. monsu starts at 1, the first
    ''' record cell.
    ''' </summary>
    Private Sub form41_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        kirokuhyouji = True
        Button3.Text = "記録非表示"

        monsu = 1
        fukai = 1
        uekai = 2
        kotafugoa = 1
        Button1.Text = "問題表示"
        ' TextBox1 and TextBox2 later receive the expected answer strings, so they start hidden.
        TextBox1.Hide()
        TextBox2.Hide()
        sspeed = 0
        kaitohan = False
        kaisetu = False
        kotafugokai = False
        ' A zero width hides the root overline bar until a √ is typed.
        Label15.Width = 0
        Label15.SendToBack()
        bunseikirikae()
    End Sub

    ''' <summary>
    ''' Toggles the record display. Turning it off hides Form42; turning it on shows Form42 and
    ''' gives it canvasall again, so it shows every cell recorded so far.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form42.Hide()

        End If
        If kirokuhyouji = True Then
            Form42.Show()
            Form42.PictureBox1.Image = canvasall
        End If
    End Sub

    ''' <summary>
    ''' Builds and shows the next problem. If the previous problem was opened with Button6 but never
    ''' checked, reportmondai never advanced monsu, so it advances here; after a check it has
    ''' already advanced. Once monsu passes 30, Form44 is shown and no problem is built.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If kaitohan = False And kaisetu = True Then
            monsu = monsu + 1
        End If
        kaitohan = False
        kaisetu = False
        If monsu > 30 Then
            Form44.Show()
            Form44.BringToFront()
        Else
            ' Label6 counts the problems shown, and kurikaito later divides by it to compute the
            ' score.
            han = True
            Button2.Show()

            Label6.Text = (Int32.Parse(Label6.Text) + 1).ToString
            TextBox5.Text = ""
            TextBox8.Text = ""
            TextBox7.Text = ""
            TextBox3.Text = ""
            TextBox6.Text = ""
            Button1.Text = "次の問題"
            Button1.Hide()
            ' Closes Form43, which Button6 or a wrong answer with CheckBox1 ticked may have left
            ' open.
            Form43.Close()

            fukai = 1
            uekai = 1
            kotafugo = ""
            kotafugoa = 1

            Dim rndm As New Random()
            '問題作成

            PictureBox1.BringToFront()

            '前書き
            Dim lastX As Integer
            ' i receives the pixel width that each drawing helper returns, and that width places
            ' the "=" sign.
            Dim i As Integer

            Dim f, b As Integer
            ' The builder fills its own local table of radicands. Patterns 1 to 4 read entries 1
            ' to 17, and patterns 5 and 6 read entries 1 to 4 (2, 3, 5, 6). Entries 1 to 17 are
            ' all different and none of them is a perfect square, so the denominators built from
            ' them are never 0.
            Dim sosu(26) As Integer
            sosu(1) = 2
            sosu(2) = 3
            sosu(3) = 5
            sosu(4) = 6
            sosu(5) = 7
            sosu(6) = 10
            sosu(7) = 14
            sosu(8) = 15
            sosu(9) = 21
            sosu(10) = 30
            sosu(11) = 35
            sosu(12) = 19
            sosu(13) = 22
            sosu(14) = 23
            sosu(15) = 26
            sosu(16) = 29
            sosu(17) = 31
            sosu(18) = 30
            sosu(19) = 33
            sosu(20) = 34
            sosu(21) = 35
            sosu(22) = 37
            sosu(23) = 38
            sosu(24) = 39
            sosu(25) = 41

            ' f is 1 to 16, and b starts at 1 to 16. A tie moves b up by one, so b can reach 17.
            ' For example, f = b = 16 gives fa1 = 29, ba1 = 31 and naka = -2.
            f = rnd.Next(1, 17)
            b = rnd.Next(1, 17)
            If f = b Then
                b = b + 1
            End If
            fa1 = sosu(f)
            ba1 = sosu(b)

            f1 = fa1.ToString
            b1 = ba1.ToString

            ' Patterns 1 to 4 keep the numerator at 1; patterns 5 and 6 overwrite ba2 and b2 with
            ' a value from 2 to 9.
            ba2 = 1
            b2 = "1"

            ' Clears the left 610 pixels of rutovas, which removes the previous problem. lastX =
            ' 50 is the left margin, and the "=" sign goes 50 pixels past the width that the
            ' helper returns.
            ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)
            lastX = 50
            ' rnd.Next(1, 7) yields 1 to 6, so exactly one of the six branches below runs.
            monpattern = rnd.Next(1, 7)
            ' Pattern 1 asks for 1/(√fa1 + √ba1), which becomes (√fa1 - √ba1)/(fa1 - ba1). When
            ' naka is negative, both terms change sign and the denominator is stored as its
            ' absolute value, so kotanaka is a positive number. For example, fa1 = 3 and ba1 = 5
            ' give naka = -2, kota1st "-√3+√5" and kotanaka "2".
            If monpattern = 1 Then
                fa2 = 1
                i = rutobunyuri(lastX, 10, fa2, b2, f1, b1)
                ggb.DrawString("=", fnbig, Brushes.Black, i + lastX + 50, 40)
                naka = fa1 - ba1
                If naka > 0 Then
                    If naka = 1 Then
                        kota1st = "√" & f1 & "-√" & b1
                        kota2st = "-√" & b1 & "+√" & f1
                        kotanaka = "1"
                    Else
                        kota1st = "√" & f1 & "-√" & b1
                        kota2st = "-√" & b1 & "+√" & f1
                        kotanaka = naka.ToString
                    End If
                Else
                    If naka = -1 Then
                        kota1st = "-√" & f1 & "+√" & b1
                        kota2st = "√" & b1 & "-√" & f1
                        kotanaka = "1"
                    Else
                        kota1st = "-√" & f1 & "+√" & b1
                        kota2st = "√" & b1 & "-√" & f1
                        kotanaka = (naka * -1).ToString
                    End If
                End If
            End If
            ' Pattern 2 is 1/(√fa1 - √ba1) = (√fa1 + √ba1)/(fa1 - ba1), and the sign of naka again
            ' decides whether both terms are negated. For example, fa1 = 6 and ba1 = 5 give naka =
            ' 1, so the answer is "√6+√5" with kotanaka "1", which only the integer layout
            ' accepts.
            If monpattern = 2 Then
                fa2 = -1
                i = rutobunyuri(lastX, 10, fa2, b2, f1, b1)
                ggb.DrawString("=", fnbig, Brushes.Black, i + lastX + 50, 40)
                naka = fa1 - ba1
                If naka > 0 Then
                    If naka = 1 Then
                        kota1st = "√" & f1 & "+√" & b1
                        kota2st = "√" & b1 & "+√" & f1
                        kotanaka = "1"
                    Else
                        kota1st = "√" & f1 & "+√" & b1
                        kota2st = "√" & b1 & "+√" & f1
                        kotanaka = naka.ToString
                    End If
                Else
                    If naka = -1 Then
                        kota1st = "-√" & f1 & "-√" & b1
                        kota2st = "-√" & b1 & "-√" & f1
                        kotanaka = "1"
                    Else
                        kota1st = "-√" & f1 & "-√" & b1
                        kota2st = "-√" & b1 & "-√" & f1
                        kotanaka = (naka * -1).ToString
                    End If
                End If
            End If
            ' Pattern 3 replaces ba1 with a whole number from 1 to 9, which rutobunyuri1 draws
            ' without a root, giving 1/(√fa1 + ba1) = (√fa1 - ba1)/(fa1 - ba1²). For example, fa1
            ' = 7 and ba1 = 2 give naka = 3, kota1st "√7-2" and kotanaka "3".
            If monpattern = 3 Then
                fa2 = 1
                ba1 = rnd.Next(1, 10)
                b1 = ba1.ToString
                i = rutobunyuri1(lastX, 10, fa2, b2, f1, b1)
                ggb.DrawString("=", fnbig, Brushes.Black, i + lastX + 50, 40)

                naka = fa1 - ba1 * ba1

                If naka > 0 Then
                    If naka = 1 Then
                        kota1st = "√" & f1 & "-" & b1
                        kota2st = "-" & b1 & "+√" & f1
                        kotanaka = "1"
                    Else
                        kota1st = "√" & f1 & "-" & b1
                        kota2st = "-" & b1 & "+√" & f1
                        kotanaka = naka.ToString
                    End If
                Else
                    If naka = -1 Then
                        kota1st = "-√" & f1 & "+" & b1
                        kota2st = b1 & "-√" & f1
                        kotanaka = "1"
                    Else
                        kota1st = "-√" & f1 & "+" & b1
                        kota2st = b1 & "-√" & f1
                        kotanaka = (naka * -1).ToString
                    End If
                End If
            End If
            ' Pattern 4 is 1/(√fa1 - ba1) = (√fa1 + ba1)/(fa1 - ba1²). For example, fa1 = 5 and
            ' ba1 = 3 give naka = -4, so kota1st is "-√5-3", kota2st is "-3-√5" and kotanaka is
            ' "4".
            If monpattern = 4 Then
                fa2 = -1
                ba1 = rnd.Next(1, 10)
                b1 = ba1.ToString
                i = rutobunyuri1(lastX, 10, fa2, b2, f1, b1)
                ggb.DrawString("=", fnbig, Brushes.Black, i + lastX + 50, 40)

                naka = fa1 - ba1 * ba1

                If naka > 0 Then
                    If naka = 1 Then
                        kota1st = "√" & f1 & "+" & b1
                        kota2st = b1 & "+√" & f1
                        kotanaka = "1"
                    Else
                        kota1st = "√" & f1 & "+" & b1
                        kota2st = b1 & "+√" & f1
                        kotanaka = naka.ToString
                    End If
                Else
                    If naka = -1 Then
                        kota1st = "-√" & f1 & "-" & b1
                        kota2st = "-" & b1 & "-√" & f1
                        kotanaka = "1"
                    Else
                        kota1st = "-√" & f1 & "-" & b1
                        kota2st = "-" & b1 & "-√" & f1
                        kotanaka = (naka * -1).ToString
                    End If
                End If
            End If
            ' Pattern 5 draws both radicands again from entries 1 to 4 and uses a numerator from 2
            ' to 9, giving ba2/(√fa1 + √ba1). On a tie, b moves down from 3 or 4 and up from 1 or
            ' 2, so b stays within 1 to 4 and differs from f.
            If monpattern = 5 Then
                f = rnd.Next(1, 5)
                b = rnd.Next(1, 5)
                If f = b Then
                    If b > 2 Then
                        b = b - 1
                    Else
                        b = b + 1
                    End If
                End If
                fa1 = sosu(f)
                ba1 = sosu(b)

                f1 = fa1.ToString
                b1 = ba1.ToString

                naka = fa1 - ba1

                ba2 = rnd.Next(2, 10)
                b2 = ba2.ToString
                fa2 = 1

                yaku = 1
                ' Keeps the largest number from 1 to 10 that divides both ba2 and naka. Here
                ' |naka| is at most 4, so the range covers every possible common factor, and Mod
                ' on a negative naka still returns 0 when the division is exact. For example, ba2
                ' = 4 and naka = 4 give yaku = 4, so 4/(√6+√2) becomes √6-√2 over 1.
                For yakusu As Integer = 1 To 10
                    If ba2 Mod yakusu = 0 And naka Mod yakusu = 0 Then
                        yaku = yakusu
                    End If
                Next
                ' "/" divides as Double and the result is stored back into an Integer, which is
                ' exact because yaku divides both values. ffa1 becomes the coefficient on each
                ' root and ffa2 becomes the remaining denominator.
                ffa1 = ba2 / yaku
                ffa2 = naka / yaku
                ff1 = ffa1.ToString
                ff2 = ffa2.ToString

                i = rutobunyuri(lastX, 10, fa2, b2, f1, b1)
                ggb.DrawString("=", fnbig, Brushes.Black, i + lastX + 50, 40)

                ' The cases differ only in whether the coefficient ff1 is written (it is left out
                ' when it is 1) and whether the terms are negated for a negative ffa2. For
                ' example, fa1 = 2, ba1 = 5 and ba2 = 9 give naka = -3, yaku = 3, ffa1 = 3 and
                ' ffa2 = -1, so kota1st is "-3√2+3√5" and kotanaka is "1".
                If ffa2 > 0 Then
                    If ffa2 = 1 Then
                        If ffa1 = 1 Then
                            kota1st = "√" & f1 & "-√" & b1
                            kota2st = "-√" & b1 & "+√" & f1
                            kotanaka = "1"
                        Else
                            kota1st = ff1 & "√" & f1 & "-" & ff1 & "√" & b1
                            kota2st = "-" & ff1 & "√" & b1 & "+" & ff1 & "√" & f1
                            kotanaka = "1"
                        End If
                    Else
                        If ffa1 = 1 Then
                            kota1st = "√" & f1 & "-√" & b1
                            kota2st = "-√" & b1 & "+√" & f1
                            kotanaka = (ffa2).ToString
                        Else
                            kota1st = ff1 & "√" & f1 & "-" & ff1 & "√" & b1
                            kota2st = "-" & ff1 & "√" & b1 & "+" & ff1 & "√" & f1
                            kotanaka = (ffa2).ToString
                        End If
                    End If
                Else
                    If ffa2 = -1 Then
                        If ffa1 = 1 Then
                            kota1st = "-√" & f1 & "+√" & b1
                            kota2st = "√" & b1 & "-√" & f1
                            kotanaka = "1"
                        Else
                            kota1st = "-" & ff1 & "√" & f1 & "+" & ff1 & "√" & b1
                            kota2st = ff1 & "√" & b1 & "-" & ff1 & "√" & f1
                            kotanaka = "1"
                        End If
                    Else
                        If ffa1 = 1 Then
                            kota1st = "-√" & f1 & "+√" & b1
                            kota2st = "√" & b1 & "-√" & f1
                            kotanaka = (ffa2 * -1).ToString
                        Else
                            kota1st = "-" & ff1 & "√" & f1 & "+" & ff1 & "√" & b1
                            kota2st = ff1 & "√" & b1 & "-" & ff1 & "√" & f1
                            kotanaka = (ffa2 * -1).ToString
                        End If
                    End If
                End If
            End If
            ' Pattern 6 mirrors pattern 5 with a minus between the roots, so the answer's terms
            ' are added. For example, fa1 = 3, ba1 = 5 and ba2 = 6 give naka = -2, yaku = 2, ffa1
            ' = 3 and ffa2 = -1, so kota1st is "-3√3-3√5" and kotanaka is "1".
            If monpattern = 6 Then
                f = rnd.Next(1, 5)
                b = rnd.Next(1, 5)
                If f = b Then
                    If b > 2 Then
                        b = b - 1
                    Else
                        b = b + 1
                    End If
                End If
                fa1 = sosu(f)
                ba1 = sosu(b)

                f1 = fa1.ToString
                b1 = ba1.ToString

                naka = fa1 - ba1

                ba2 = rnd.Next(2, 10)
                b2 = ba2.ToString
                fa2 = -1

                yaku = 1
                For yakusu As Integer = 1 To 10
                    If ba2 Mod yakusu = 0 And naka Mod yakusu = 0 Then
                        yaku = yakusu
                    End If
                Next
                ffa1 = ba2 / yaku
                ffa2 = naka / yaku
                ff1 = ffa1.ToString
                ff2 = ffa2.ToString

                i = rutobunyuri(lastX, 10, fa2, b2, f1, b1)
                ggb.DrawString("=", fnbig, Brushes.Black, i + lastX + 50, 40)

                If ffa2 > 0 Then
                    If ffa2 = 1 Then
                        If ffa1 = 1 Then
                            kota1st = "√" & f1 & "+√" & b1
                            kota2st = "√" & b1 & "+√" & f1
                            kotanaka = "1"
                        Else
                            kota1st = ff1 & "√" & f1 & "+" & ff1 & "√" & b1
                            kota2st = ff1 & "√" & b1 & "+" & ff1 & "√" & f1
                            kotanaka = "1"
                        End If
                    Else
                        If ffa1 = 1 Then
                            kota1st = "√" & f1 & "+√" & b1
                            kota2st = "√" & b1 & "+√" & f1
                            kotanaka = (ffa2).ToString
                        Else
                            kota1st = ff1 & "√" & f1 & "+" & ff1 & "√" & b1
                            kota2st = ff1 & "√" & b1 & "+" & ff1 & "√" & f1
                            kotanaka = (ffa2).ToString
                        End If
                    End If
                Else
                    If ffa2 = -1 Then
                        If ffa1 = 1 Then
                            kota1st = "-√" & f1 & "-√" & b1
                            kota2st = "-√" & b1 & "-√" & f1
                            kotanaka = "1"
                        Else
                            kota1st = "-" & ff1 & "√" & f1 & "-" & ff1 & "√" & b1
                            kota2st = "-" & ff1 & "√" & b1 & "-" & ff1 & "√" & f1
                            kotanaka = "1"
                        End If
                    Else
                        If ffa1 = 1 Then
                            kota1st = "-√" & f1 & "-√" & b1
                            kota2st = "-√" & b1 & "-√" & f1
                            kotanaka = (ffa2 * -1).ToString
                        Else
                            kota1st = "-" & ff1 & "√" & f1 & "-" & ff1 & "√" & b1
                            kota2st = "-" & ff1 & "√" & b1 & "-" & ff1 & "√" & f1
                            kotanaka = (ffa2 * -1).ToString
                        End If
                    End If
                End If
            End If
            ' The expected strings are also copied into TextBox1 and TextBox2, which Load hid.
            PictureBox1.Image = rutovas
            TextBox1.Text = kota1st
            TextBox2.Text = kota2st
            ' Every new problem starts in the integer layout, whatever layout was in use before,
            ' and Button5's caption is set to match. bunseikirikae is not called here; the answer
            ' boxes were cleared by the assignments near the top of this method.
            uekai = 3
            fukai = 1
            '式の入力
            PictureBox2.BringToFront()
            TextBox5.BringToFront()
            TextBox5.Focus()
            TextBox5.Focus()
            fukai = 1
            '式の入力
            PictureBox2.BringToFront()
            TextBox5.BringToFront()
            TextBox5.Focus()
            Button5.Text = "分数"


            TextBox5.Focus()
            '並び替えの時は"分母","分子"
            '他は"分数"，それを示すボタン

            '初期化

            TextBox6.Text = ""
            TextBox7.Text = ""

            ' kaitomae puts the prompt panel into PictureBox3, and monde writes the unmarked
            ' problem into its record cell; the check later overwrites that same cell with the
            ' marked version.
            kaitomae()

            monde()
            Me.BringToFront()
            If kaitohan = False And kaisetu = True Then
                monsu = monsu + 1
            End If
            kaitohan = False
            kaisetu = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a new bitmap the size of PictureBox3 and shows the prompt panel; kaitogosei,
    ''' kaitogomati and tokikata below do the same for the correct, wrong and move-on states.
    ''' </summary>
    Public Sub kaitomae()
        '解答の前
        Dim ob As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gg2 As Graphics = Graphics.FromImage(ob)

        Dim fn As New Font("Arial", 20)
        gg2.FillRectangle(Brushes.PaleTurquoise, 0, 0, 170, 124)
        gg2.DrawString("答えを入れ", fn, Brushes.SlateGray, 13, 25)
        gg2.DrawString("解答クリック", fn, Brushes.DimGray, 10, 65)
        gg2.Dispose()
        fn.Dispose()


        PictureBox3.Image = ob
    End Sub
    Public Sub kaitogosei()
        Dim ob As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gg2 As Graphics = Graphics.FromImage(ob)

        Dim fn As New Font("Arial", 40, FontStyle.Bold)
        gg2.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
        gg2.DrawString("正解", fn, Brushes.Violet, 16, 36)
        gg2.Dispose()
        fn.Dispose()


        PictureBox3.Image = ob
    End Sub
    Public Sub kaitogomati()
        Dim ob As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gg2 As Graphics = Graphics.FromImage(ob)

        Dim fn As New Font("Arial", 30)
        gg2.FillEllipse(Brushes.Yellow, 0, 0, 170, 124)
        gg2.FillRectangle(Brushes.Yellow, 10, 10, 150, 104)
        gg2.DrawString("間違い", fn, Brushes.Gray, 16, 39)
        gg2.Dispose()
        fn.Dispose()


        PictureBox3.Image = ob
    End Sub
    Public Sub tokikata()
        Dim ob As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gg2 As Graphics = Graphics.FromImage(ob)

        Dim fn As New Font("Arial", 20)
        gg2.FillRectangle(Brushes.Moccasin, 0, 0, 170, 124)
        gg2.DrawString("次の問題を", fn, Brushes.SlateGray, 13, 25)
        gg2.DrawString("　クリック", fn, Brushes.DimGray, 20, 65)

        gg2.Dispose()
        fn.Dispose()


        PictureBox3.Image = ob
    End Sub

    ''' <summary>
    ''' Copies the current PictureBox1 image into canvasall at the cell for monsu without advancing
    ''' monsu. The column is monsu / 10 rounded up, and the row is monsu Mod 10 with 0 read as 10.
    ''' For example, monsu = 13 gives column 2 and row 3, so the problem is drawn at (250, 100),
    ''' scaled to 200 by 50.
    ''' </summary>
    Public Sub monde()
        If kirokuhyouji = True Then Form42.Show()
        monsuy = monsu Mod 10
        If monsuy = 0 Then monsuy = 10
        monsux = Math.Ceiling(monsu / 10)

        Dim mondai As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(canvasall)

        gg2.InterpolationMode =
System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

        ' Redraws whatever Form42 shows onto canvasall first, stretched to the picture box size,
        ' so the earlier cells survive. That image is normally canvasall itself, which is why it
        ' is copied into a separate Bitmap before being drawn.
        If Form42.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As New Bitmap(Form42.PictureBox1.Image)
            gg2.DrawImage(kiroku, 0, 0, Form42.PictureBox1.Width, Form42.PictureBox1.Height)
            kiroku.Dispose()
        End If

        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose()
        mondai.Dispose()
        Form42.PictureBox1.Image = canvasall


    End Sub

    ''' <summary>
    ''' Switches between the integer and fraction layouts, which also clears every answer box.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        bunseikirikae()
    End Sub

    ''' <summary>
    ''' Does the same drawing as monde but runs from kurikaito after the answer has been painted, so
    ''' the cell for monsu is overwritten with the marked image. It then advances monsu, so the next
    ''' problem lands in the next cell.
    ''' </summary>
    Public Sub reportmondai()
        If kirokuhyouji = True Then Form42.Show()
        monsuy = monsu Mod 10
        If monsuy = 0 Then monsuy = 10
        monsux = Math.Ceiling(monsu / 10)

        Dim mondai As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(canvasall)

        gg2.InterpolationMode =
System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

        If Form42.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As New Bitmap(Form42.PictureBox1.Image)
            gg2.DrawImage(kiroku, 0, 0, Form42.PictureBox1.Width, Form42.PictureBox1.Height)
            kiroku.Dispose()
        End If

        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose()
        mondai.Dispose()
        Form42.PictureBox1.Image = canvasall
        monsu = monsu + 1

    End Sub


    ''' <summary>
    ''' Runs the same check that Enter runs in the answer boxes.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        kurikaito()

    End Sub

    ''' <summary>
    ''' Replaces Button2 with Button1 so the student can only move on, shows the move-on panel and
    ''' opens Form43. kaisetu = True tells Button1_Click to advance monsu, because this path never
    ''' reaches reportmondai. If no problem has been drawn yet, the method stops after showing the
    ''' panel.
    ''' </summary>
    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()

        Call tokikata()
        If PictureBox1.Image Is Nothing Then
            Exit Sub
        End If
        Form43.Show()
        kaisetu = True

        Form43.Focus()

    End Sub

    ''' <summary>
    ''' Checks the typed answer against kota1st, kota2st and kotanaka and counts it in Label8
    ''' (correct) or Label13 (wrong). It paints a LightCyan or Yellow band from x = 440 and draws
    ''' the typed answer on it. The work is done on a copy of the problem bitmap, so rutovas stays
    ''' unmarked, and the result is recorded through reportmondai. An empty answer returns early
    ''' with Button2 shown and han set again, so nothing is counted or recorded.
    ''' </summary>
    Sub kurikaito()
        Button2.Hide()
        Button1.Show()
        Dim kaitoimage As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(kaitoimage)
        Dim penmaru As New Pen(Color.Black, 5)
        If uekai = 3 Then
            If TextBox5.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                gg2.Dispose()
                penmaru.Dispose()
                Exit Sub
            End If
            ' In integer mode the answer is the first box followed by the second, and the second
            ' begins with its own sign. It is right only when the answer's denominator kotanaka is
            ' "1". Example: for 1/(√10+3), "√10" plus "-3" matches kota1st.
            If kota1st = TextBox5.Text & TextBox8.Text And kotanaka = "1" Then
                gg2.FillRectangle(Brushes.LightCyan, 440, 0, 450, 130)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Int32.Parse(Label8.Text) + 1).ToString
            ElseIf kota2st = TextBox5.Text & TextBox8.Text And kotanaka = "1" Then
                gg2.FillRectangle(Brushes.LightCyan, 440, 0, 450, 130)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Int32.Parse(Label8.Text) + 1).ToString
            Else
                '間違い
                gg2.FillRectangle(Brushes.Yellow, 440, 0, 450, 130)
                Call kaitogomati()
                Label13.Text = (Int32.Parse(Label13.Text) + 1).ToString

                ' Form43 opens automatically after a wrong answer only while CheckBox1 is ticked.
                If CheckBox1.Checked = True Then
                    Form43.Show()
                    Form43.Focus()
                End If
            End If
        End If
        ' The fraction layout is accepted only when TextBox6 equals kotanaka and is not "1", so
        ' answers without a fraction can be entered only in the integer layout. For example,
        ' 1/(√5+√3) expects "√5" and "-√3" over "2", which matches kota1st "√5-√3" with kotanaka
        ' "2".
        If uekai = 2 Then
            If TextBox6.Text = "" Or TextBox7.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                gg2.Dispose()
                penmaru.Dispose()
                Exit Sub
            End If
            '"3，5/4"だと1/2になることがあるので，このような場合は除外する
            If kota1st = TextBox7.Text & TextBox3.Text And kotanaka = TextBox6.Text And TextBox6.Text <> "1" Then
                gg2.FillRectangle(Brushes.LightCyan, 440, 0, 450, 130)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Int32.Parse(Label8.Text) + 1).ToString
            ElseIf kota2st = TextBox7.Text & TextBox3.Text And kotanaka = TextBox6.Text And TextBox6.Text <> "1" Then
                gg2.FillRectangle(Brushes.LightCyan, 440, 0, 450, 130)
                Call kaitogosei()
                Button1.Focus()
                Label8.Text = (Int32.Parse(Label8.Text) + 1).ToString
            Else
                '間違い
                gg2.FillRectangle(Brushes.Yellow, 440, 0, 450, 130)
                Call kaitogomati()
                Label13.Text = (Int32.Parse(Label13.Text) + 1).ToString
                If CheckBox1.Checked = True Then
                    Form43.Show()
                    Form43.Focus()
                End If
            End If

        End If
        ' The score is correct answers as a percentage of problems shown. "/" yields a Double, so
        ' 3 of 4 gives "75", while 2 of 3 gives a long decimal.
        Label10.Text = (Int32.Parse(Label8.Text) * 100 / Int32.Parse(Label6.Text)).ToString
        If uekai = 3 Then
            ' Draws the typed integer-layout answer at y = 40. Each box is split at its first √,
            ' and the part after the √ gets an overline 29 pixels per character plus 15 long. For
            ' example, "√10" gives x = 475, ss2 "10" and an overline from 475 to 548, and the
            ' second box then starts at x1 = 547.
            Dim s1, s2, x, x1 As Integer
            Dim kotafu2, kotasoto2 As Integer
            Dim ss1, ss2 As String
            '分子の入力
            s1 = TextBox5.Text.IndexOf("√")
            s2 = TextBox8.Text.IndexOf("√")
            ' x is where the text after the first √ starts, at 30 pixels per character. With
            ' no √ (s1 = -1) it is 445.
            x = s1 * 30 + 480 - 5
            x1 = TextBox5.Text.Length * 29 + 445
            If s1 = -1 Then
                gg2.DrawString(TextBox5.Text, fnt, Brushes.Black, 440, 40)
                '分母の入力
                If s2 = -1 Then '√が使われていない時の処理
                    gg2.DrawString(TextBox8.Text, fnt, Brushes.Black, x1, 40)
                Else
                    ss1 = TextBox8.Text.Substring(0, s2 + 1)
                    ss2 = TextBox8.Text.Substring(s2 + 1)
                    ' kotafu2 is still 0 at this point, so kotasoto2 is the second box's start
                    ' plus 29 pixels for each character up to and including its √, plus 5.
                    kotasoto2 = kotafu2 + ss1.Length * 29 + x1 + 5
                    kotafu2 = ss2.Length * 29 + 15

                    gg2.DrawString(ss1, fnt, Brushes.Black, x1, 40)
                    gg2.DrawLine(rutopen, kotasoto2, 45, kotasoto2 + kotafu2, 45)
                    If ss1.Length > 2 Then
                        gg2.DrawString(ss2, fnt, Brushes.Black, x1 + ss1.Length * 29, 40)
                    Else
                        gg2.DrawString(ss2, fnt, Brushes.Black, x1 + ss1.Length * 29, 40)
                    End If
                End If
            Else
                ss1 = TextBox5.Text.Substring(0, s1 + 1)
                ss2 = TextBox5.Text.Substring(s1 + 1)

                kotafu2 = ss2.Length * 29 + 15
                gg2.DrawString(ss1, fnt, Brushes.Black, 440, 40)
                gg2.DrawLine(rutopen, x, 45, x + kotafu2, 45)
                gg2.DrawString(ss2, fnt, Brushes.Black, x, 40)
                x1 = TextBox5.Text.Length * 29 + 460

                '分母の入力
                If s2 = -1 Then '√が使われていない時の処理
                    gg2.DrawString(TextBox8.Text, fnt, Brushes.Black, x1, 40)
                Else
                    ss1 = TextBox8.Text.Substring(0, s2 + 1)
                    ss2 = TextBox8.Text.Substring(s2 + 1)
                    ' kotafu2 still holds the first box's overline length here, so the second
                    ' overline starts after that overline plus the second box's sign and √. For
                    ' example, "√10" then "-√3" gives kotasoto2 = 475 + 73 + 58 + 2 = 608 and a
                    ' new kotafu2 of 44.
                    kotasoto2 = x + kotafu2 + ss1.Length * 29 + 2
                    kotafu2 = ss2.Length * 29 + 15
                    gg2.DrawString(ss1, fnt, Brushes.Black, x1, 40)
                    gg2.DrawLine(rutopen, kotasoto2, 45, kotasoto2 + kotafu2, 45)
                    If ss1.Length > 2 Then
                        gg2.DrawString(ss2, fnt, Brushes.Black, x1 + ss1.Length * 29, 40)
                    Else
                        gg2.DrawString(ss2, fnt, Brushes.Black, x1 + ss1.Length * 29, 40)
                    End If
                End If
            End If


        End If
        ' Draws the fraction-layout answer: the numerator at y = 10 with 27-pixel characters, a
        ' bar at y = 68 from 450 to x + x2, and TextBox6 at y = 70, offset by x3 so it sits under
        ' the middle of the bar.
        If uekai = 2 Then
            Dim s1, s2, x, x1, x2, x3, x4 As Integer
            Dim kotafu2, kotasoto2 As Integer
            Dim ss1, ss2 As String
            '分子の入力
            s1 = TextBox7.Text.IndexOf("√")
            s2 = TextBox3.Text.IndexOf("√")
            x = s1 * 30 + 480 - 5
            If s1 = -1 Then
                If s2 = -1 Then
                    x1 = 455 + TextBox7.Text.Length * 27

                    x2 = TextBox7.Text.Length * 27 + TextBox3.Text.Length * 27 + 30
                    ' With no √ in either box, x is 445 and the lengths cancel: (445 + x2 + 445 -
                    ' 27a - 27b) / 2 = (890 + 30) / 2, so x4 is 460 whatever is typed.
                    x4 = (x + x2 + 445 - TextBox7.Text.Length * 27 - TextBox3.Text.Length * 27) / 2
                    gg2.DrawString(TextBox7.Text, fnt, Brushes.Black, x4, 10)
                    gg2.DrawString(TextBox3.Text, fnt, Brushes.Black, x1, 10)
                Else
                    gg2.DrawString(TextBox7.Text, fnt, Brushes.Black, 440, 10)
                    x1 = TextBox7.Text.Length * 29 + 445
                    '分母の入力

                    ss1 = TextBox3.Text.Substring(0, s2 + 1)
                    ss2 = TextBox3.Text.Substring(s2 + 1)
                    kotasoto2 = kotafu2 + ss1.Length * 29 + x1 + 5
                    kotafu2 = ss2.Length * 29 + 15

                    gg2.DrawString(ss1, fnt, Brushes.Black, x1, 10)
                    gg2.DrawLine(rutopen, kotasoto2, 15, kotasoto2 + kotafu2, 15)
                    If ss1.Length > 2 Then
                        gg2.DrawString(ss2, fnt, Brushes.Black, x1 + ss1.Length * 29, 10)
                    Else
                        gg2.DrawString(ss2, fnt, Brushes.Black, x1 + ss1.Length * 29, 10)
                    End If
                    x2 = TextBox7.Text.Length * 27 + TextBox3.Text.Length * 27 + 30
                End If
            Else
                ss1 = TextBox7.Text.Substring(0, s1 + 1)
                ss2 = TextBox7.Text.Substring(s1 + 1)

                kotafu2 = ss2.Length * 27 + 15
                gg2.DrawString(ss1, fnt, Brushes.Black, 440, 10)
                gg2.DrawLine(rutopen, x, 15, x + kotafu2, 15)
                gg2.DrawString(ss2, fnt, Brushes.Black, x, 10)
                x1 = TextBox7.Text.Length * 27 + 460

                '分母の入力
                If s2 = -1 Then '√が使われていない時の処理
                    gg2.DrawString(TextBox3.Text, fnt, Brushes.Black, x1, 10)
                    x2 = kotafu2 + TextBox3.Text.Length * 27 + 5
                Else
                    ss1 = TextBox3.Text.Substring(0, s2 + 1)
                    ss2 = TextBox3.Text.Substring(s2 + 1)
                    kotasoto2 = x + kotafu2 + ss1.Length * 27 + 5
                    kotafu2 = ss2.Length * 27 + 15
                    gg2.DrawString(ss1, fnt, Brushes.Black, x1, 10)
                    gg2.DrawLine(rutopen, kotasoto2, 15, kotasoto2 + kotafu2, 15)
                    If ss1.Length > 2 Then
                        gg2.DrawString(ss2, fnt, Brushes.Black, x1 + ss1.Length * 27, 10)
                    Else
                        gg2.DrawString(ss2, fnt, Brushes.Black, x1 + ss1.Length * 27, 10)
                    End If
                    x2 = kotafu2 + TextBox3.Text.Length * 27 + 20
                End If
            End If
            gg2.DrawLine(rutopen, 450, 68, x + x2, 68)
            ' For example, the numerator "2" and "+1" without roots over TextBox6 "3" give x = 445
            ' and x2 = 27 + 54 + 30 = 111, so the bar runs from 450 to 556 and x3 = (556 - 455 -
            ' 27) / 2 = 37, which starts the denominator at 487.
            x3 = (x + x2 - 455 - TextBox6.Text.Length * 27) / 2
            gg2.DrawString(TextBox6.Text, fnt, Brushes.Black, 450 + x3, 70)
        End If

        gg2.Dispose()
        penmaru.Dispose()
        ' The marked copy replaces the problem in PictureBox1 before reportmondai copies
        ' PictureBox1's image into the record.
        PictureBox1.Image = kaitoimage
        PictureBox1.BringToFront()

        ' Marks the problem as checked, so the next problem does not advance the record slot a
        ' second time, and Enter does not check it again.
        kaitohan = True
        han = False
        Call reportmondai()
    End Sub
    ''' <summary>
    ''' Steps uekai from 2 to 3 and from 3 back to 2. Both paths clear all five answer boxes, so
    ''' switching discards anything typed, and then bring the boxes of the chosen layout to the
    ''' front, with focus on TextBox6 or TextBox5.
    ''' </summary>
    Sub bunseikirikae()
        uekai = uekai + 1
        If uekai > 3 Then uekai = 2
        If uekai = 2 Then
            PictureBox2.BringToFront()

            TextBox5.Text = ""
            TextBox6.Text = ""
            TextBox7.Text = ""
            TextBox8.Text = ""
            TextBox3.Text = ""

            Label2.BringToFront()
            TextBox6.BringToFront()
            TextBox3.BringToFront()
            TextBox7.BringToFront()

            TextBox6.Focus()
            Button5.Text = "切替"


        End If
        If uekai = 3 Then
            TextBox5.Text = ""
            TextBox6.Text = ""
            TextBox7.Text = ""
            TextBox8.Text = ""
            TextBox3.Text = ""

            PictureBox2.BringToFront()

            TextBox8.BringToFront()
            TextBox5.BringToFront()
            Button5.Text = "分数"
            TextBox5.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Closes the other forms that this form opens, together with this one.
    ''' </summary>
    Private Sub form41_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Form42.Close()
        Form43.Close()
        Form46.Close()
        Form66.Close()
    End Sub

    ''' <summary>
    ''' Shows a help box naming the /, ＊ and +- keys that the KeyDown handlers below act on.
    ''' </summary>
    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick
        MessageBox.Show("カーソルがTextBox内にあるとき" + vbLf + vbLf +
                        "　分数と整数の切替えは，「/」でも切替えができます。" + vbLf + vbLf +
                        "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" + vbLf + vbLf +
                        "　分数の符号の切替えは，「+-」でもできます。", "入力説明",
                         MessageBoxButtons.OK,
                         MessageBoxIcon.Asterisk)

    End Sub

    ''' <summary>
    ''' Enter on Button1 also runs the check, while the problem is not yet checked.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        If e.KeyCode = Keys.Enter And han Then
            Call kurikaito()
        End If
    End Sub

    ''' <summary>
    ''' Counts occurrences by how much the string shrinks when they are removed, which equals the
    ''' count only for a one-character ssc, as dotsu passes. For example, "2×3×4" shrinks from 5 to
    ''' 3 characters when "×" is removed, so it returns 2.
    ''' </summary>
    Function countchar(ss As String, ssc As String) As Integer
        Dim ss2 As String
        ss2 = ss.Replace(ssc, "")
        Return ss.Length - ss2.Length
    End Function
    ''' <summary>
    ''' Estimates the drawn width in pixels: 31 for each ×, ÷ or full-width ＋, 18 for each -, ( or
    ''' ), 15 for each half-width space, 40 for each full-width space, 30 for every other character,
    ''' plus 7. For example, "(2×3)" has one operator, two brackets and two other characters, giving
    ''' 60 + 31 + 36 + 7 = 134.
    ''' </summary>
    Public Function dotsu(sss As String) As Integer
        Dim kakek, waroki, tasub, keisu As Integer

        kakek = countchar(sss, "×")
        waroki = countchar(sss, "÷")
        tasub = countchar(sss, "＋")
        keisu = kakek + waroki + tasub

        Dim hugosu As Integer
        Dim kakkoa, hugor, kakkob As Integer
        hugor = countchar(sss, "-")
        kakkoa = countchar(sss, "(")
        kakkob = countchar(sss, ")")
        hugosu = hugor + kakkoa + kakkob


        Dim hankk, zenkk As Integer
        hankk = countchar(sss, " ")
        zenkk = countchar(sss, "　")
        Dim mozi As Integer
        mozi = sss.Length - keisu - hugosu - hankk - zenkk
        Dim soudot As Integer

        '全部を足す
        soudot = mozi * 30
        soudot = soudot + keisu * 31
        soudot = soudot + hugosu * 18
        soudot = soudot + hankk * 15
        soudot = soudot + zenkk * 40
        Return soudot + 7
    End Function
    '分母が整数の時
    Public Function rutobunyuri1(itix As Integer, itiy As Integer, fu As Integer, sn As String, usn As String, ssn As String) As Integer
        ' Draws sn over "√usn fugo ssn" in mgbb and copies it into rutovas at (itix, itiy),
        ' returning its width; ssn gets no root sign, which is why patterns 3 and 4 use this
        ' helper. Digits count as 27 pixels, and ushiroX centres the numerator. For example, usn
        ' "7", ssn "2" and sn "1" give ushiroX = 126 / 2 = 63 and a width of 173. Either string
        ' empty draws nothing and returns 0.
        Dim kazu As Integer
        If usn = "" Or ssn = "" Then
            kazu = 0
        Else
            Dim kazu1, fu1 As Integer
            Dim fugo As String
            If fu = 1 Then
                fugo = "+"
            Else
                fugo = "-"
            End If
            kazu1 = usn.Length * 27
            fu1 = ssn.Length * 27
            Dim ushiroX As Integer
            ushiroX = (76 + kazu1 + fu1 + 23 - sn.Length * 27) / 2
            gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
            gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 56)
            gb.DrawLine(rutopen, 38, 60, kazu1 + 20 + 38, 60)
            gb.DrawString(fugo, fnbig, Brushes.Black, 38 + kazu1 + 18, 56)
            gb.DrawString(ssn, fnbig, Brushes.Black, 76 + kazu1 + 13, 56)
            gb.DrawString(sn, fnbig, Brushes.Black, ushiroX, 1)

            gb.DrawLine(rutopen, 5, 53, 76 + kazu1 + fu1 + 33 + 5, 53)

            ggb.DrawImage(mgbb, itix, itiy)
            kazu = 76 + kazu1 + fu1 + 33 + 10
        End If
        Return kazu
    End Function

    ''' <summary>
    ''' Works like rutobunyuri1 but puts a second √ and overline before ssn, which widens the layout
    ''' by 38. For example, usn "10", ssn "3" and sn "1" give ushiroX = 95.5, stored as 96 because
    ''' VB rounds halves to even, and a width of 238, so Button1_Click draws "=" at 238 + 50 + 50 =
    ''' 338.
    ''' </summary>
    Public Function rutobunyuri(itix As Integer, itiy As Integer, fu As Integer, sn As String, usn As String, ssn As String) As Integer
        Dim kazu As Integer
        If usn = "" Or ssn = "" Then
            kazu = 0
        Else
            Dim kazu1, fu1 As Integer
            Dim fugo As String
            If fu = 1 Then
                fugo = "+"
            Else
                fugo = "-"
            End If
            kazu1 = usn.Length * 27
            fu1 = ssn.Length * 27
            Dim ushiroX As Integer
            ushiroX = (114 + kazu1 + fu1 + 23 - sn.Length * 27) / 2
            gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
            gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 56)
            gb.DrawLine(rutopen, 38, 60, kazu1 + 20 + 38, 60)
            gb.DrawString(fugo, fnbig, Brushes.Black, 38 + kazu1 + 18, 56)
            gb.DrawString("√", fnbig, Brushes.Black, 76 + kazu1 + 15, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 114 + kazu1 + 13, 56)
            gb.DrawLine(rutopen, 127 + kazu1, 60, 114 + kazu1 + fu1 + 33, 60)
            gb.DrawString(sn, fnbig, Brushes.Black, ushiroX, 1)

            gb.DrawLine(rutopen, 5, 53, 114 + kazu1 + fu1 + 33 + 5, 53)

            ggb.DrawImage(mgbb, itix, itiy)
            kazu = 114 + kazu1 + fu1 + 33 + 10
        End If
        Return kazu
    End Function

    '問題中の"ルート2"の大きさ
    Public Function rutonaka2(itix As Integer, itiy As Integer, fugo As Integer, sn As String) As Integer
        ' Draws √ over sn with a small "2" exponent under the overline, and writes a negative
        ' value as "(-sn)". hosei shifts the exponent and the overline: -4 for the bracketed form
        ' and 14 otherwise. For example, sn "3" with fugo 1 puts the exponent at x = 71 and
        ' returns 90. An empty sn returns 0.
        Dim kazu As Integer
        If sn = "" Then
            kazu = 0
        Else
            Dim sn2 As String
            Dim hosei As Integer
            If fugo = -1 Then
                sn2 = "(-" & sn & ")"
                hosei = -4
            Else
                sn2 = sn
                hosei = 14
            End If

            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            g.DrawString(sn2, fnbig, Brushes.Black, 38, 0)
            g.DrawString("2", fnsisu, Brushes.Black, (27 * sn2.Length + 38 - 8) + hosei, 6)
            g.DrawLine(rutopen, 38, 5, 27 * sn2.Length + 20 + 38 + hosei, 5)

            ggb.DrawImage(mgaa, itix, itiy)
            kazu = 38 + 27 * sn2.Length + 11 + hosei
        End If
        Return kazu
    End Function
    ''' <summary>
    ''' Draws √usn over √ssn as a two-line fraction, shifting the shorter line right by half the
    ''' length difference times 27. For example, "10" over "3" shifts the lower root by 13.5, stored
    ''' as 14, and returns 38 + 54 + 20 = 112.
    ''' </summary>
    Public Function rutobun2(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim kazu As Integer
        If usn = "" Or ssn = "" Then
            kazu = 0
        Else
            Dim kazu1 As String
            Dim kazu2 As Integer
            If usn.Length > ssn.Length Then
                kazu1 = usn
            Else
                kazu1 = ssn
            End If
            kazu2 = Math.Abs(usn.Length - ssn.Length) * 27 / 2
            gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
            If usn.Length > ssn.Length Then
                gb.DrawString("√", fnbig, Brushes.Black, 0, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38, 1)
                gb.DrawLine(rutopen, 38, 5, 27 * usn.Length + 20 + 38, 5)

                gb.DrawString("√", fnbig, Brushes.Black, kazu2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kazu2, 56)
                gb.DrawLine(rutopen, 38 + kazu2, 60, 27 * ssn.Length + 20 + 38 + kazu2, 60)
            Else
                gb.DrawString("√", fnbig, Brushes.Black, kazu2, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + kazu2, 1)
                gb.DrawLine(rutopen, 38 + kazu2, 5, 27 * usn.Length + 20 + 38 + kazu2, 5)

                gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
                gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)

            End If
            gb.DrawLine(rutopen, 5, 53, 27 * kazu1.Length + 20 + 38 + 10, 53)

            ggb.DrawImage(mgbb, itix, itiy)
            kazu = 38 + 27 * kazu1.Length + 20
        End If
        Return kazu
    End Function
    '問題全体の"ルート2"の大きさ
    Public Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        ' Draws a √ over ssn, adds the exponent sisu when it is above 1, then "×nsn". An empty nsn
        ' drops the "×" part and pulls the width in by 10. An empty ssn draws nothing and returns
        ' 0.
        Dim kazu As Integer
        ' For example, ssn "3", nsn "2" and sisu 2 give yaku2J = 21, sn2 "×2" and a width of 38 +
        ' 54 + 34 + 21 + 27 = 174. The Integer sisu is drawn through an implicit conversion to
        ' text.
        If ssn = "" Then
            kazu = 0
        Else
            Dim sn2 As String
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)
            Dim yaku2J As Integer
            If sisu > 1 Then
                yaku2J = 21
                g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6)
            Else
                yaku2J = 0
            End If
            If nsn = "" Then
                sn2 = ""
                yaku2J = -10
            Else
                sn2 = "×" & nsn
            End If
            g.DrawString(sn2, fnbig, Brushes.Black, 27 * ssn.Length + 38 + yaku2J, 0)
            g.DrawLine(rutopen, 38, 5, 27 * sn2.Length + 82 + yaku2J + 27 * ssn.Length, 5)
            ggb.DrawImage(mgaa, itix, itiy)
            kazu = 38 + 27 * sn2.Length + 18 + 16 + yaku2J + 27 * ssn.Length
        End If
        Return kazu
    End Function
    ''' <summary>
    ''' Draws √ over "nsn×ssn" and adds a small "2" whenever sisu is above 1, whatever sisu's value.
    ''' For example, nsn "2", ssn "3" and sisu 1 give sn2 "2×3" and a width of 38 + 81 + 38 = 157.
    ''' Either string empty returns 0.
    ''' </summary>
    Public Function rutosoto2(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        Dim kazu As Integer
        If nsn = "" Or ssn = "" Then
            kazu = 0
        Else
            Dim sn2 As String
            sn2 = nsn & "×" & ssn
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            g.DrawString(sn2, fnbig, Brushes.Black, 38, 0)
            Dim yaku2J As Integer
            If sisu > 1 Then
                yaku2J = 7
                g.DrawString("2", fnsisu, Brushes.Black, 27 * sn2.Length + 20 + 38 + 7 + yaku2J, 6)
            Else
                yaku2J = 0
            End If
            g.DrawLine(rutopen, 38, 5, 27 * sn2.Length + 20 + 38 + 18 + 10 + yaku2J, 5)
            ggb.DrawImage(mgaa, itix, itiy)
            kazu = 38 + 27 * sn2.Length + 10 + 18 + 10 + yaku2J
        End If
        Return kazu
    End Function
    ''' <summary>
    ''' Draws a plain √sn whose width is 38 plus 27 per character plus 10, so "15" returns 102; an
    ''' empty sn draws nothing and returns 0.
    ''' </summary>
    Public Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        Dim kazu As Integer
        If sn = "" Then
            kazu = 0
        Else
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
            g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)
            ggb.DrawImage(mgaa, itix, itiy)
            kazu = 38 + 27 * sn.Length + 10
        End If
        Return kazu
    End Function
    ''' <summary>
    ''' Draws "(√sn)" or "(-√sn)" with an optional exponent sisu, and kakkofu = 30 shifts everything
    ''' after the minus to the right. For example, sn "5", fugoa -1 and sisu 2 return 38 + 27 + 65 +
    ''' 30 = 160.
    ''' </summary>
    Public Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        Dim kazu As Integer
        If sn = "" Then
            kazu = 0
        Else
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            Dim kakkofu As Integer
            If fugoa = -1 Then
                g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
                kakkofu = 30
            Else
                g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
                kakkofu = 0
            End If
            g.DrawString(sn, fnbig, Brushes.Black, 53 + kakkofu, 0)
            g.DrawLine(rutopen, 58 + kakkofu, 5, 27 * sn.Length + 73 + kakkofu, 5)
            g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + kakkofu, 0)
            If sisu > 1 Then
                g.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + kakkofu, 0)
                kazu = 38 + 27 * sn.Length + 65 + kakkofu
            Else
                kazu = 38 + 27 * sn.Length + 45 + kakkofu
            End If
            ggb.DrawImage(mgaa, itix, itiy)
        End If
        Return kazu
    End Function
    ''' <summary>
    ''' Draws √ over the fraction usn/ssn: the √ drawn in mgaa is stretched to 350 by 160 in mgbb so
    ''' it spans both lines, a 45 by 20 patch beside its top is whited out, and the overline and bar
    ''' are drawn at 5 and 54. The stretch covers all of mgbb, so no separate clear is needed. The
    ''' interpolation setting stays on gb for later calls. The width returned is 38 + 27 per
    ''' character of the longer line + 15.
    ''' </summary>
    Public Function rutobun(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim kazu As Integer
        Dim kazu1 As String
        Dim kazu2 As Integer
        If usn.Length > ssn.Length Then
            kazu1 = usn
        Else
            kazu1 = ssn
        End If
        If ssn = "" And usn = "" Then
            kazu = 0
        Else
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            g.DrawString("√", fnbig, Brushes.Black, 0, 0)
            gb.InterpolationMode =
System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

            gb.DrawImage(mgaa, 0, 0, 350, 160)
            gb.FillRectangle(Brushes.White, 38, 0, 45, 20)
            gb.DrawLine(rutopen, 35, 5, 27 * kazu1.Length + 20 + 38, 5)
            gb.DrawLine(rutopen, 40, 54, 27 * kazu1.Length + 20 + 35, 54)
            kazu2 = Math.Abs(usn.Length - ssn.Length) * 27 / 2
            If usn.Length > ssn.Length Then
                gb.DrawString(usn, fnbig, Brushes.Black, 38, 3)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kazu2, 50)
            Else
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + kazu2, 3)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38, 50)
            End If
            ggb.DrawImage(mgbb, itix, itiy)
            kazu = 38 + 27 * kazu1.Length + 15
        End If
        Return kazu
    End Function
    ''' <summary>
    ''' Draws the bracketed form of rutobun. For a negative sign, the minus is drawn separately at
    ''' (20, 25) so it sits level with the bar, and fu2 = 30 shifts the rest; otherwise fu2 = -2.
    ''' The ")" is drawn in mgaa and is stretched with the √. For example, usn "1", ssn "2", fugoa 1
    ''' and sisu 1 return 38 + 27 + 53 - 2 = 116.
    ''' </summary>
    Public Function rutobunkakko(itix As Integer, itiy As Integer, fugoa As Integer, usn As String, ssn As String, sisu As Integer) As Integer
        Dim kazu As Integer
        Dim kazu1 As String
        Dim kazu2 As Integer
        If usn.Length > ssn.Length Then
            kazu1 = usn
        Else
            kazu1 = ssn
        End If
        If ssn = "" And usn = "" Then
            kazu = 0
        Else
            g.FillRectangle(Brushes.White, 0, 0, 350, 80)
            Dim fu2 As Integer
            If fugoa = -1 Then
                g.DrawString("(  √", fnbig, Brushes.Black, 0, 0)
                fu2 = 30
            Else
                g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
                fu2 = -2
            End If
            kazu = 38 + 27 * kazu1.Length + 17 + 20 + fu2
            g.DrawString(")", fnbig, Brushes.Black, kazu, 0)

            gb.InterpolationMode =
System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

            gb.DrawImage(mgaa, 0, 0, 350, 160)
            If fugoa = -1 Then
                gb.DrawString("-", fnbig, Brushes.Black, 20, 25)
            End If

            gb.FillRectangle(Brushes.White, 56 + fu2, 0, 45, 20)
            gb.DrawLine(rutopen, 53 + fu2, 5, 27 * kazu1.Length + 78 + fu2, 5)
            gb.DrawLine(rutopen, 60 + fu2, 54, 27 * kazu1.Length + 75 + fu2, 54)
            kazu2 = Math.Abs(usn.Length - ssn.Length) * 27 / 2
            If usn.Length > ssn.Length Then
                gb.DrawString(usn, fnbig, Brushes.Black, 58 + fu2, 3)
                gb.DrawString(ssn, fnbig, Brushes.Black, 58 + kazu2 + fu2, 50)
            Else
                gb.DrawString(usn, fnbig, Brushes.Black, 58 + kazu2 + fu2, 3)
                gb.DrawString(ssn, fnbig, Brushes.Black, 58 + fu2, 50)
            End If
            If sisu > 1 Then
                gb.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * kazu1.Length + 55 + fu2, 0)
                kazu = 38 + 27 * kazu1.Length + 60 + fu2
            Else
                kazu = 38 + 27 * kazu1.Length + 53 + fu2
            End If
            ggb.DrawImage(mgbb, itix, itiy)
        End If
        Return kazu
    End Function


    Public Function rutobun3(itix As Integer, itiy As Integer, musn As String, mssn As String, usn As String, ssn As String) As Integer
        Dim kazu As Integer

        ' Draws (musn√usn)/(mssn√ssn), where a "1" radicand is dropped and a "1" coefficient is
        ' dropped unless its radicand was also "1". For example, musn "1" with usn "3" draws "√3",
        ' musn "2" with usn "1" draws "2", and both "1" draws "1".
        If musn = "1" Then
            If usn = "1" Then
                musn = "1"
                usn = ""
            Else
                musn = ""
                usn = usn
            End If
        Else
            If usn = "1" Then
                usn = ""
                musn = musn
            Else
                usn = usn
                musn = musn
            End If
        End If

        If mssn = "1" Then
            If ssn = "1" Then
                mssn = "1"
                ssn = ""
            Else
                mssn = ""
                ssn = ssn
            End If
        Else
            If ssn = "1" Then
                ssn = ""
            Else
                ssn = ssn
            End If
        End If

        ' kazu1 is the longer line's combined text, which sets the bar length and the returned
        ' width of 38 + 27 per character + 20. A line left without a radicand centres its
        ' coefficient by kazu3, and a line with a radicand on the shorter side is shifted by
        ' kazu2.
        Dim kazu1 As String
        Dim kazu2 As Integer
        If usn.Length + musn.Length > ssn.Length + mssn.Length Then
            kazu1 = usn + musn
        Else
            kazu1 = ssn + mssn
        End If
        kazu2 = Math.Abs(usn.Length + musn.Length - ssn.Length - mssn.Length) * 27 / 2
        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        If usn.Length + musn.Length > ssn.Length + mssn.Length Then
            '上が長い探場合
            If usn = "" Then
                Dim kazu3 As Integer
                kazu3 = (27 * kazu1.Length + 20 + 38 + 5 - 27 * musn.Length) / 2
                gb.DrawString(musn, fnbig, Brushes.Black, kazu3, 0)
            Else
                gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
                gb.DrawString("√", fnbig, Brushes.Black, musn.Length * 27, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, musn.Length * 27 + 38, 1)
                gb.DrawLine(rutopen, 38 + musn.Length * 27, 5, 27 * usn.Length + 20 + 38 + musn.Length * 27, 5)
            End If

            If ssn = "" Then
                Dim kazu3 As Integer
                kazu3 = (27 * kazu1.Length + 20 + 38 + 5 - 27 * mssn.Length) / 2
                gb.DrawString(mssn, fnbig, Brushes.Black, kazu3, 55)
            Else
                gb.DrawString(mssn, fnbig, Brushes.Black, kazu2, 55)
                gb.DrawString("√", fnbig, Brushes.Black, kazu2 + mssn.Length * 27, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kazu2 + mssn.Length * 27, 56)
                gb.DrawLine(rutopen, 38 + kazu2 + mssn.Length * 27, 60, 27 * ssn.Length + 20 + 38 + kazu2 + mssn.Length * 27, 60)
            End If
        Else
            If usn = "" Then
                Dim kazu3 As Integer
                kazu3 = (27 * kazu1.Length + 20 + 38 + 5 - 27 * musn.Length) / 2
                gb.DrawString(musn, fnbig, Brushes.Black, kazu3, 0)
            Else
                gb.DrawString(musn, fnbig, Brushes.Black, kazu2, 0)
                gb.DrawString("√", fnbig, Brushes.Black, kazu2 + musn.Length * 27, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + kazu2 + musn.Length * 27, 1)
                gb.DrawLine(rutopen, 38 + kazu2 + musn.Length * 27, 5, 27 * usn.Length + 20 + 38 + kazu2 + musn.Length * 27, 5)
            End If
            If ssn = "" Then
                Dim kazu3 As Integer
                kazu3 = (27 * kazu1.Length + 20 + 38 + 5 - 27 * musn.Length) / 2
                gb.DrawString(mssn, fnbig, Brushes.Black, kazu3, 55)
            Else
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, mssn.Length * 27, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + mssn.Length * 27, 56)
                gb.DrawLine(rutopen, 38 + mssn.Length * 27, 60, 27 * ssn.Length + 20 + 38 + mssn.Length * 27, 60)
            End If
        End If
        gb.DrawLine(rutopen, 5, 53, 27 * kazu1.Length + 20 + 38 + 10, 53)
        ggb.DrawImage(mgbb, itix, itiy)
        kazu = 38 + 27 * kazu1.Length + 20

        Return kazu
    End Function
    '数字キーを入れる処理
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        '押されたキーが0～9以外の場合
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
        e.KeyChar <> vbBack Then
            'イベントをキャンセルする
            e.Handled = True
        End If
    End Sub
    '数字キーを入れる処理
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        '押されたキーが0～9以外の場合
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
        e.KeyChar <> vbBack AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> "+"c Then
            'イベントをキャンセルする
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' R appends √; the KeyPress filter drops the letter itself. Label15 becomes a 4-pixel bar at
    ''' Top 137 running from after the text to x = 645; for example, "√" alone gives Left 509 and
    ''' Width 136. Numpad + or - with text present moves to TextBox8 seeded with that sign, and
    ''' numpad / switches layouts.
    ''' </summary>
    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' han lets Enter check only once per problem, or after an empty answer. A second Enter
            ' moves focus to Button1.
            If han = True Then
                han = False
                Call kurikaito()
            Else
                Button1.Focus()
            End If
        End If
        If e.KeyCode = Keys.R Then
            TextBox5.Text = TextBox5.Text + "√"

            TextBox5.Select(TextBox5.Text.Length, 0)
            Label15.Width = 165 - TextBox5.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 480 + TextBox5.Text.Length * 29
            Label15.BringToFront()
        End If
        If e.KeyCode = Keys.Divide Then
            Call bunseikirikae()
            TextBox6.Focus()
        End If
        If TextBox5.Text.Length > 0 And e.KeyCode = Keys.Add Then
            TextBox8.BringToFront()
            TextBox8.Focus()
            TextBox8.Text = "+"
            TextBox8.Select(TextBox8.Text.Length, 0)
        End If
        If TextBox5.Text.Length > 0 And e.KeyCode = Keys.Subtract Then
            TextBox8.BringToFront()
            TextBox8.Focus()
            TextBox8.Text = "-"
            TextBox8.Select(TextBox8.Text.Length, 0)
        End If

    End Sub
    ''' <summary>
    ''' Mirrors TextBox5's handler for the fraction numerator, using Label15 at Top 107 and TextBox3
    ''' as the second box. Numpad * moves to TextBox6.
    ''' </summary>
    Private Sub TextBox7_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = True Then
                han = False
                Call kurikaito()
            Else
                Button1.Focus()
            End If
        End If
        If e.KeyCode = Keys.Divide Then
            Call bunseikirikae()
        End If
        If e.KeyCode = Keys.Multiply Then

            TextBox6.Focus()

        End If
        If e.KeyCode = Keys.R Then
            TextBox7.Text = TextBox7.Text + "√"

            TextBox7.Select(TextBox7.Text.Length, 0)
            Label15.Width = 165 - TextBox7.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 107
            Label15.Left = 480 + TextBox7.Text.Length * 29
            Label15.BringToFront()
        End If
        If TextBox7.Text.Length > 0 And e.KeyCode = Keys.Add Then
            TextBox3.BringToFront()
            TextBox3.Focus()
            TextBox3.Text = "+"
            TextBox3.Select(TextBox3.Text.Length, 0)
        End If
        If TextBox7.Text.Length > 0 And e.KeyCode = Keys.Subtract Then
            TextBox3.BringToFront()
            TextBox3.Focus()
            TextBox3.Text = "-"
            TextBox3.Select(TextBox3.Text.Length, 0)
        End If

    End Sub
    ''' <summary>
    ''' After Enter checks the answer, TextBox8 and Label16 return to Left 518 and 630. R appends √
    ''' and sets Label16 to run from after the text to TextBox8.Left + 180.
    ''' </summary>
    Private Sub TextBox8_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox8.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = True Then
                han = False
                Call kurikaito()
                TextBox8.Left = 518
                Label16.Left = 630
            Else
                Button1.Focus()
            End If
        End If

        If e.KeyCode = Keys.R Then
            TextBox8.Text = TextBox8.Text + "√"
            TextBox8.Select(TextBox8.Text.Length, 0)
            Label16.Width = 180 - TextBox8.Text.Length * 29
            Label16.Height = 4
            Label16.Top = 137
            Label16.Left = TextBox8.Left + TextBox8.Text.Length * 29
            Label16.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors TextBox8's handler for the second fraction box, with Label16 at Top 107.
    ''' </summary>
    Private Sub TextBox3_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox3.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = True Then
                han = False
                Call kurikaito()
                TextBox3.Left = 518
                Label16.Left = 630

            Else
                Button1.Focus()
            End If
        End If
        If e.KeyCode = Keys.R Then
            TextBox3.Text = TextBox3.Text + "√"
            TextBox3.Select(TextBox3.Text.Length, 0)
            Label16.Width = 180 - TextBox3.Text.Length * 29
            Label16.Height = 4
            Label16.Top = 107
            Label16.Left = TextBox3.Left + TextBox3.Text.Length * 29
            Label16.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Hides the overline once no √ remains, then strips a trailing "+" or "-" when the text is
    ''' longer than one character, so a sign can only lead the box: "-" alone stays, while "3-"
    ''' becomes "3". Both tests read s, the text before any removal, and setting Text raises this
    ''' handler again on the shortened text.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        If TextBox5.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
        End If
        '符号の位置を調整する
        Dim s As String
        s = TextBox5.Text
        If TextBox5.Text <> "-" Or TextBox5.Text = "" Then
            If TextBox5.Text.Length > 1 Then
                If s.Substring(s.Length - 1, 1) = "-" Then
                    TextBox5.Text = s.Remove(s.Length - 1, 1)
                End If

            End If
        End If
        If TextBox5.Text <> "+" Or TextBox5.Text = "" Then
            If TextBox5.Text.Length > 1 Then
                If s.Substring(s.Length - 1, 1) = "+" Then
                    TextBox5.Text = s.Remove(s.Length - 1, 1)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same overline and trailing-sign rules to TextBox7.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        If TextBox7.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
        End If
        Dim s As String
        s = TextBox7.Text
        If TextBox7.Text <> "-" Or TextBox7.Text = "" Then
            If TextBox7.Text.Length > 1 Then
                If s.Substring(s.Length - 1, 1) = "-" Then
                    TextBox7.Text = s.Remove(s.Length - 1, 1)
                End If

            End If
        End If
        If TextBox7.Text <> "+" Or TextBox7.Text = "" Then
            If TextBox7.Text.Length > 1 Then
                If s.Substring(s.Length - 1, 1) = "+" Then
                    TextBox7.Text = s.Remove(s.Length - 1, 1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The √ button appends to the first box of the current layout while the second box is empty,
    ''' and to the second box otherwise, then places the matching overline label as R does.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If uekai = 3 Then
            If TextBox8.Text = "" Then
                TextBox5.Focus()
                TextBox5.Text = TextBox5.Text + "√"

                TextBox5.Select(TextBox5.Text.Length, 0)
                Label15.Width = 165 - TextBox5.Text.Length * 29
                Label15.Height = 4
                Label15.Top = 137
                Label15.Left = 480 + TextBox5.Text.Length * 29
                Label15.BringToFront()
            Else
                TextBox8.Focus()
                TextBox8.Text = TextBox8.Text + "√"
                TextBox8.Select(TextBox8.Text.Length, 0)
                Label16.Width = 180 - TextBox8.Text.Length * 29
                Label16.Height = 4
                Label16.Top = 137
                Label16.Left = TextBox8.Left + TextBox8.Text.Length * 29
                Label16.BringToFront()
            End If
        Else
            If uekai = 2 Then
                If TextBox3.Text = "" Then
                    TextBox7.Focus()
                    TextBox7.Text = TextBox7.Text + "√"

                    TextBox7.Select(TextBox7.Text.Length, 0)
                    Label15.Width = 165 - TextBox7.Text.Length * 29
                    Label15.Height = 4
                    Label15.Top = 107
                    Label15.Left = 480 + TextBox7.Text.Length * 29
                    Label15.BringToFront()
                Else
                    TextBox3.Focus()
                    TextBox3.Text = TextBox3.Text + "√"
                    TextBox3.Select(TextBox3.Text.Length, 0)
                    Label16.Width = 180 - TextBox3.Text.Length * 29
                    Label16.Height = 4
                    Label16.Top = 107
                    Label16.Left = TextBox3.Left + TextBox3.Text.Length * 29
                    Label16.BringToFront()
                End If
            End If

        End If

    End Sub

    '数字キーを入れる処理
    Private Sub TextBox6_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyDown
        ' Enter checks once per han, numpad / switches layouts, and numpad * returns focus to
        ' TextBox7.
        If e.KeyCode = Keys.Enter Then
            If han = True Then
                han = False
                Call kurikaito()
            Else
                Button1.Focus()
            End If
        End If
        If e.KeyCode = Keys.Divide Then
            Call bunseikirikae()

        End If
        If e.KeyCode = Keys.Multiply Then
            '切替がBMPであるため不可能なのでこの処理は除外する
            '"数字 +-分数"とする
            TextBox7.Focus()

        End If
    End Sub

    '数字キーを入れる処理
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8.KeyPress
        '押されたキーが0～9以外の場合
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
        e.KeyChar <> vbBack AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> "+"c Then
            'イベントをキャンセルする
            e.Handled = True
        End If
    End Sub
    '数字キーを入れる処理
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        '押されたキーが0～9以外の場合
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
        e.KeyChar <> vbBack AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> "+"c Then
            'イベントをキャンセルする
            e.Handled = True
        End If
    End Sub
    '数字キーを入れる処理
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        '押されたキーが0～9以外の場合
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
        e.KeyChar <> vbBack AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> "+"c Then
            'イベントをキャンセルする
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Emptying TextBox8, for example by deleting its sign, returns focus to the end of TextBox5.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        If TextBox8.Text = "" Then
            TextBox5.Focus()
            TextBox5.Select(TextBox5.Text.Length, 0)
        End If
        If TextBox8.Text.IndexOf("√") = -1 Then
            Label16.Width = 0
            Label16.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' Emptying TextBox3 returns focus to the end of TextBox7.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        If TextBox3.Text = "" Then
            TextBox7.Focus()
            TextBox7.Select(TextBox7.Text.Length, 0)
        End If
        If TextBox3.Text.IndexOf("√") = -1 Then
            Label16.Width = 0
            Label16.SendToBack()
        End If
    End Sub

    ''' <summary>
    ''' Moves TextBox8 to 30 pixels per character after TextBox5's text, plus 30 more when that text
    ''' has a √, and sets Label15 to run from just past the first √ to x = 660. For example, "√10"
    ''' gives Label15 Left 509, Width 151 and TextBox8.Left 610.
    ''' </summary>
    Private Sub TextBox5_LostFocus(sender As Object, e As EventArgs) Handles TextBox5.LostFocus
        '像に合わせる
        If TextBox5.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
            TextBox8.Left = TextBox5.Text.Length * 30 + 480 + 10
        Else
            Label15.Width = 180 - (TextBox5.Text.IndexOf("√") + 1) * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 480 + (TextBox5.Text.IndexOf("√") + 1) * 29
            TextBox8.Left = TextBox5.Text.Length * 30 + 480 + 40
        End If
    End Sub

    ''' <summary>
    ''' Also widens TextBox6 and Label2 to match the numerator, at 192 or 222 pixels plus 30 per
    ''' character. For example, "2" without a root puts TextBox3 at Left 520 and makes TextBox6 and
    ''' Label2 222 wide.
    ''' </summary>
    Private Sub TextBox7_LostFocus(sender As Object, e As EventArgs) Handles TextBox7.LostFocus

        '符号の際をTextBox7.Textに合わせる
        If TextBox7.Text.IndexOf("√") = -1 Then
            Label17.Width = 0
            Label17.SendToBack()
            TextBox3.Left = TextBox7.Text.Length * 30 + 480 + 10
            TextBox6.Width = TextBox7.Text.Length * 30 + 10 + 182
            Label2.Width = TextBox7.Text.Length * 30 + 10 + 182
        Else
            Label15.Width = 180 - (TextBox7.Text.IndexOf("√") + 1) * 29
            Label15.Height = 4
            Label15.Top = 107
            Label15.Left = 480 + (TextBox7.Text.IndexOf("√") + 1) * 29
            TextBox3.Left = TextBox7.Text.Length * 30 + 480 + 40
            TextBox6.Width = TextBox7.Text.Length * 30 + 40 + 182
            Label2.Width = TextBox7.Text.Length * 30 + 40 + 182
        End If
    End Sub

End Class
