' Runs a drill of up to 30 problems that add or subtract two square-root terms, and checks each
' typed answer against one worked out in advance. Button1_Click picks one of three problem
' patterns, computes the expected answer as the strings kota1st and kota2st plus a sign fugofa,
' and draws the problem onto the shared bitmap rutovas. The drawing goes through the ruto*
' helpers, each of which returns the pixel width it used so the next piece can be placed after it.
' An answer is typed either as a whole value in TextBox5 (uekai = 3) or as a fraction with
' numerator TextBox7, denominator TextBox6 and a separate sign (uekai = 2), and bunseikirikae
' toggles between the two. kurikaito grades the entry and draws it beside the problem, and
' reportmondai files that image into a 3-by-10 grid on canvasall, which Form32 shows as the
' record.
Imports System.Drawing.Drawing2D

Public Class Form31
    ''' <summary>
    ''' fa1 and fa2 are the signed coefficients of the two terms, ba1 the radicand they share, and
    ''' fugo1 and fugo2 their signs as ±1; monsu is the 1-based number of the current problem, and
    ''' monsux and monsuy are its column and row in the record grid.
    ''' </summary>
    Public fa1, ba1, fa2, ba2, monsu, monsux, monsuy, uekai, fugo1, fugo2, ffa1, ffa2 As Integer
    ''' <summary>
    ''' kota1st and kota2st hold the expected numerator (coefficient, √ and radicand) and
    ''' denominator as the exact strings the entry must match; f1, f2, b1 and b2 are the strings
    ''' drawn in the problem.
    ''' </summary>
    Public kotafugo, nakast, fugof, fugob, f1, b1, f2, b2, kota1st, kota2st, kotanaka, ff1, ff2 As String
    ''' <summary>
    ''' fugofa is the sign of the expected answer and kotafugoa the sign the user chose, both as ±1;
    ''' uekai is the input mode (2 fraction, 3 whole) and fukai the step in the three-step sign
    ''' cycle of kotafugoatai.
    ''' </summary>
    Public fugofa, fugoba, kota1, kota2, kotafu, kotafugoa, fukai, yaku, yaku2, zenkai, soto, naka, kotasoto, kotasita As Integer
    ''' <summary>
    ''' The record sheet, sized from Form32's picture box when this form is created; each problem
    ''' fills a 200 by 50 cell on a 250 by 50 pitch.
    ''' </summary>
    Public canvasall As New Bitmap(Form32.PictureBox1.Width, Form32.PictureBox1.Height)
    Public kirokuhyouji As Boolean
    Public han As Boolean
    Dim fatai As Integer
    Public sspeed As Integer
    ''' <summary>
    ''' kaitohan is set when an answer has been graded and kaisetu when the explanation was opened;
    ''' Button1_Click reads both and then clears them.
    ''' </summary>
    Public kaitohan As Boolean
    Public kaisetu As Boolean
    Public monpattern As Integer '方程式のパターン
    Public sisu1, sisu2 As Integer
    Public maeato As Integer
    ''' <summary>
    ''' Flips on each keypad + press and decides whether fukai is set to 1 or to 3.
    ''' </summary>
    Public kotafugokai As Boolean

    Public canvas As New Bitmap(680, 130)
    Public gg As Graphics = Graphics.FromImage(canvas)

    ''' <summary>
    ''' The problem image: Button1_Click clears it, and the helpers blit onto it through ggb. It
    ''' stays PictureBox1's image until an answer is graded.
    ''' </summary>
    Private rutovas As New Bitmap(680, 130)
    Private ggb As Graphics = Graphics.FromImage(rutovas)
    ''' <summary>
    ''' Scratch bitmaps: mgaa (through g) holds a one-line piece and mgbb (through gb) a two-line
    ''' fraction; each helper clears or covers them before drawing.
    ''' </summary>
    Private mgaa As New Bitmap(350, 80)
    Private g As Graphics = Graphics.FromImage(mgaa)
    Private mgbb As New Bitmap(350, 160)
    Private gb As Graphics = Graphics.FromImage(mgbb)

    ''' <summary>
    ''' The helpers advance 27 pixels per character of fnbig and 38 pixels for the √ glyph; fnsisu
    ''' is the small font for exponents.
    ''' </summary>
    Private fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Private fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    Private rutopen As New Pen(Color.Black, 4)

    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 20)
    Dim sosu(26) As Integer
    Dim rnd As New Random

    Private Sub form31_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        kirokuhyouji = True
        Button3.Text = "記録非表示"
        monsu = 1
        fukai = 1
        uekai = 2
        kotafugoa = 1
        Button1.Text = "問題表示"
        TextBox1.Hide()
        TextBox2.Hide()
        sspeed = 0

        kaitohan = False
        kaisetu = False
        kotafugokai = False

        ' The 4-pixel overline bar beside the entry boxes starts hidden.
        Label15.Width = 0
        Label15.SendToBack()

        ' uekai is 2 here, so bunseikirikae moves it to 3 and the form opens in whole-number mode;
        ' kotafugoatai acts only in fraction mode.
        bunseikirikae()
        kotafugoatai()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form32.Hide()
        End If
        If kirokuhyouji = True Then
            Form32.Show()
            Form32.PictureBox1.Image = canvasall
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Opening the explanation without answering never reaches reportmondai, so the problem is
        ' counted here instead.
        If kaitohan = False And kaisetu = True Then
            monsu = monsu + 1
        End If
        kaitohan = False
        kaisetu = False
        ' After the 30th problem Form34 is shown and no new problem is drawn; for monsu up to 30,
        ' monsux stays between 1 and 3.
        If monsu > 30 Then
            Form34.Show()
            Form34.BringToFront()
            Exit Sub
        End If

        Dim tux, tuy, zuu, hofug As Integer
        han = True

        Button2.Show()

        ' Label6 counts problems shown and is the divisor of the success rate in kurikaito.
        Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString

        TextBox5.Text = ""
        Button1.Text = "次の問題"
        ' Button1 stays hidden until kurikaito grades an answer or Button6 opens the explanation.
        Button1.Hide()

        Form33.Close()

        ' Each problem starts with a positive chosen sign.
        fukai = 1
        uekai = 1

        kotafugo = ""
        kotafugoa = 1

        Dim ran As New Random

        PictureBox1.BringToFront()

        Dim huku As Integer
        ' Radicands: indexes 1 to 5 give 2, 3, 5, 6, 7 and indexes 6 to 11 give 10, 14, 15, 21,
        ' 30, 35; the Next ranges below never reach entries 12 to 25.
        Dim ss(26) As Integer

        ss(1) = 2
        ss(2) = 3
        ss(3) = 5
        ss(4) = 6
        ss(5) = 7
        ss(6) = 10
        ss(7) = 14
        ss(8) = 15
        ss(9) = 21
        ss(10) = 30
        ss(11) = 35
        ss(12) = 19
        ss(13) = 22
        ss(14) = 23
        ss(15) = 26
        ss(16) = 29
        ss(17) = 30
        ss(18) = 31
        ss(19) = 33
        ss(20) = 34
        ss(21) = 35
        ss(22) = 37
        ss(23) = 38
        ss(24) = 39
        ss(25) = 41

        ' Next(1, 4) returns 1, 2 or 3, one per problem pattern.
        monpattern = rnd.Next(1, 4)

        Select Case monpattern
            Case 1
                ' Next(0, 11) < 8 holds for 8 of 11 values, so most problems take a small radicand
                ' with coefficients 1 to 9, and the rest take a larger radicand with coefficients
                ' 1 to 3.
                If rnd.Next(0, 11) < 8 Then
                    ba1 = ss(rnd.Next(1, 6))
                    fa1 = rnd.Next(1, 10)
                    fa2 = rnd.Next(1, 10)
                Else
                    ba1 = ss(rnd.Next(6, 12))
                    fa1 = rnd.Next(1, 4)
                    fa2 = rnd.Next(1, 4)
                End If

                ' Next(0, 4) < 2 gives each sign an even chance.
                If rnd.Next(0, 4) < 2 Then
                    fugo1 = -1
                Else
                    fugo1 = 1
                End If

                If rnd.Next(0, 4) < 2 Then
                    fugo2 = -1
                Else
                    fugo2 = 1
                End If


                ff1 = (fa1 * fa1 * ba1).ToString
                ff2 = (fa2 * fa2 * ba1).ToString

                ' Pattern 1 shows fa1√b plus or minus (|fa2|·b)/√b; since b/√b = √b the second
                ' term equals fa2√b, so the answer is (fa1 + fa2)√b. With b = 3, fa1 = 2 and fa2 =
                ' -4 it shows 2√3 - 12/√3 = and expects -2√3.
                fa1 = fa1 * fugo1
                fa2 = fa2 * fugo2

                f1 = fa1.ToString
                f2 = fa2.ToString
                b1 = ba1.ToString
                If fa2 > 0 Then
                    f2 = "+" & f2
                End If

                ' A coefficient of 1 or -1 is drawn as a bare sign, so 1√3 appears as √3.
                If f1 = "1" Then
                    f1 = ""
                End If
                If f1 = "-1" Then
                    f1 = "-"
                End If
                If f2 = "+1" Then
                    f2 = "+"
                End If
                If f2 = "-1" Then
                    f2 = "-"
                End If
                ' ba2 holds the signed numerator fa2·ba1 here; only its absolute value is drawn,
                ' and the sign is drawn separately from fugo2.
                ba2 = fa2 * ba1
                ff2 = Math.Abs(ba2).ToString

                kota1 = fa1 + fa2
                nakast = kota1.ToString
                kota1st = nakast & "√" & b1

                ' kota1st must equal the typed text character for character, so a coefficient of
                ' ±1 loses its digit and a zero sum becomes "0".
                If kota1 = 1 Then
                    kota1st = "√" & b1
                End If

                If kota1 = -1 Then
                    kota1st = "-√" & b1
                End If
                If kota1 = 0 Then
                    kota1st = "0"
                End If
                ' Pattern 1's answers are whole, and their sign is the sign of kota1.
                kota2st = "1"
                If kota1 < 0 Then
                    fugofa = -1
                Else
                    fugofa = 1
                End If


                ' Pieces are drawn left to right: f1 at x 50, then √b1 through ruto, the sign, the
                ' fraction and "=". Each helper blits a white block 350 pixels wide that wipes
                ' anything to its right, so this order matters. With f1 = "2" and b1 = "3", ruto
                ' starts at 85 and returns 75, the sign lands at 167 and the fraction at 217.
                ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)
                tux = 50
                ggb.DrawString(f1, fnbig, Brushes.Black, tux, 40)
                tuy = f1.Length * 27
                zuu = ruto(tuy + 8 + tux, 40, b1) + 35
                If fugo2 = -1 Then
                    ggb.DrawString("-", fnbig, Brushes.Black, tuy + zuu + 30, 40)
                Else
                    ggb.DrawString("+", fnbig, Brushes.Black, tuy + zuu + 30, 40)
                End If

                ' With a coefficient of "1" over radicand b1, rutobun3 drops the 1s and draws ff2
                ' over √b1.
                hofug = rutobun3(tuy + zuu + tux + 30, 10, ff2, "1", "1", b1)
                ggb.DrawString("=", fnbig, Brushes.Black, tuy + zuu + hofug + tux + 50, 40)
            Case 2
                If rnd.Next(0, 11) < 8 Then
                    ba1 = ss(rnd.Next(1, 6))
                    fa1 = rnd.Next(1, 10)
                    fa2 = rnd.Next(1, 10)
                Else
                    ba1 = ss(rnd.Next(6, 12))
                    fa1 = rnd.Next(1, 4)
                    fa2 = rnd.Next(1, 4)
                End If

                b1 = ba1.ToString

                If rnd.Next(0, 4) < 2 Then
                    fugo1 = -1
                Else
                    fugo1 = 1
                End If

                If rnd.Next(0, 4) < 2 Then
                    fugo2 = -1
                Else
                    fugo2 = 1
                End If

                ' Pattern 2 shows fa1√b plus or minus fa2/√b, which equals fa2√b/b. With fa2' and
                ' b' as fa2 and b divided by their common factor, the answer is (fa1·b' +
                ' fa2'·fugo2)/b' times √b.
                fa1 = fa1 * fugo1

                f1 = fa1.ToString
                If f1 = "1" Then
                    f1 = ""
                End If
                If f1 = "-1" Then
                    f1 = "-"
                End If


                f2 = fa2.ToString

                '約数計算
                yaku = 1
                ' The loop keeps the largest value up to 100 that divides both numbers; every
                ' coefficient and radicand here is below 100, so that value is their greatest
                ' common divisor.
                For huku = 1 To 100
                    If fa2 Mod huku = 0 And ba1 Mod huku = 0 Then
                        yaku = huku
                    End If
                Next
                ffa2 = CInt(fa2 / yaku)
                ba2 = CInt(ba1 / yaku)

                ' The sign goes into fugofa, and ffa1 is made positive so that the second
                ' reduction works on magnitudes.
                If fa1 * ba2 + ffa2 * fugo2 < 0 Then
                    fugofa = -1
                Else
                    fugofa = 1
                End If
                ffa1 = Math.Abs(fa1 * ba2 + ffa2 * fugo2)
                '約数計算
                yaku = 1
                ' When ffa1 is 0, every huku divides it, so yaku ends as ba2 itself and kota2
                ' becomes 1; a zero sum therefore becomes the whole answer "0".
                For huku = 1 To 100
                    If ffa1 Mod huku = 0 And ba2 Mod huku = 0 Then
                        yaku = huku
                    End If
                Next

                ' With fa1 = -1, b = 6, fa2 = 4 and fugo2 = 1, the factor 2 gives fa2' = 2 and b'
                ' = 3; -3 + 2 = -1, so fugofa = -1, kota1 = 1, kota2 = 3, kota1st = "√6" and
                ' kota2st = "3".
                kota1 = CInt(ffa1 / yaku)
                kota2 = CInt(ba2 / yaku)

                kota2st = kota2.ToString
                kota1st = kota1.ToString & "√" & b1
                ' A minus goes into kota1st only when the answer is whole; for a fraction the sign
                ' is checked through fugofa against the separate sign control.
                If fugofa = -1 And kota2 = 1 Then
                    kota1st = "-" & kota1.ToString & "√" & b1
                End If
                If kota1 = 1 Then
                    kota1st = "√" & b1
                    If fugofa = -1 And kota2 = 1 Then
                        kota1st = "-√" & b1
                    End If
                End If

                If kota1 = -1 Then
                    kota1st = "-√" & b1
                End If
                If kota1 = 0 Then
                    kota1st = "0"
                End If


                ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)
                tux = 50
                ggb.DrawString(f1, fnbig, Brushes.Black, tux, 40)
                tuy = f1.Length * 27
                zuu = ruto(tuy + 8 + tux, 40, b1) + 35
                If fugo2 = -1 Then
                    ggb.DrawString("-", fnbig, Brushes.Black, tuy + zuu + 30, 40)
                Else
                    ggb.DrawString("+", fnbig, Brushes.Black, tuy + zuu + 30, 40)
                End If

                ' f2 is the unsigned fa2; its sign is drawn from fugo2.
                hofug = rutobun3(tuy + zuu + tux + 30, 10, f2, "1", "1", b1)
                ggb.DrawString("=", fnbig, Brushes.Black, tuy + zuu + hofug + tux + 50, 40)
            Case 3

                ' Pattern 3 pairs two different primes, p = fa2 and q = ba2, from 2, 3, 5 and 7,
                ' sets the radicand to p·q, and shows fa1√(pq) plus or minus √(p/q).
                Select Case rnd.Next(0, 12)
                    Case 0
                        fa2 = 2
                        ba2 = 3
                    Case 1
                        fa2 = 3
                        ba2 = 2
                    Case 2
                        fa2 = 2
                        ba2 = 5
                    Case 3
                        fa2 = 5
                        ba2 = 2
                    Case 4
                        fa2 = 2
                        ba2 = 7
                    Case 5
                        fa2 = 7
                        ba2 = 2
                    Case 6
                        fa2 = 3
                        ba2 = 5
                    Case 7
                        fa2 = 5
                        ba2 = 3
                    Case 8
                        fa2 = 3
                        ba2 = 7
                    Case 9
                        fa2 = 7
                        ba2 = 3
                    Case 10
                        fa2 = 5
                        ba2 = 7
                    Case 11
                        fa2 = 7
                        ba2 = 5
                End Select

                f2 = fa2.ToString
                b2 = ba2.ToString

                ba1 = fa2 * ba2
                b1 = ba1.ToString

                fa1 = rnd.Next(1, 10)

                If rnd.Next(0, 4) < 2 Then
                    fugo1 = -1
                Else
                    fugo1 = 1
                End If

                If rnd.Next(0, 4) < 2 Then
                    fugo2 = -1
                Else
                    fugo2 = 1
                End If

                fa1 = fa1 * fugo1

                f1 = fa1.ToString
                If f1 = "1" Then
                    f1 = ""
                End If
                If f1 = "-1" Then
                    f1 = "-"
                End If

                '計算前数設定

                ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)
                tux = 50
                ggb.DrawString(f1, fnbig, Brushes.Black, tux, 40)
                tuy = f1.Length * 27
                zuu = ruto(tuy + 8 + tux, 40, b1) + 35
                If fugo2 = -1 Then
                    ggb.DrawString("-", fnbig, Brushes.Black, tuy + zuu + 30, 40)
                Else
                    ggb.DrawString("+", fnbig, Brushes.Black, tuy + zuu + 30, 40)
                End If

                ' rutobun draws one √ stretched over the fraction f2 over b2.
                hofug = rutobun(tuy + zuu + tux + 30, 10, f2, b2)
                ggb.DrawString("=", fnbig, Brushes.Black, tuy + zuu + hofug + tux + 50, 40)

                '符号なし設定
                ffa1 = (fa1 * ba2 + fugo2)
                If ffa1 < 0 Then
                    fugofa = -1
                Else
                    fugofa = 1
                End If


                ' Only the magnitude is kept, and a coefficient of 1 is dropped so the answer
                ' reads "√6" rather than "1√6".
                ff1 = CStr(Math.Abs(ffa1))
                If ff1 = "-1" Then
                    ff1 = "-"
                End If
                If ff1 = "1" Then
                    ff1 = ""
                End If

                kota2st = b2
                kota1st = ff1 & "√" & b1

                If ff1 <> "" AndAlso CDbl(ff1) = 0 Then
                    ff1 = "0"
                    kota1st = "0"

                End If


        End Select

        ' PictureBox1 shows rutovas itself, so monde and kurikaito copy it before drawing on it.
        PictureBox1.Image = rutovas

        ' TextBox1 and TextBox2 are hidden at load and hold the expected strings.
        TextBox1.Text = kota1st
        TextBox2.Text = kota2st

        ' A new problem always starts in whole-number mode; Button5's label is set to match, as
        ' bunseikirikae would set it.
        uekai = 3
        fukai = 1

        PictureBox2.BringToFront()
        TextBox5.BringToFront()
        TextBox5.Focus()
        TextBox5.Focus()

        fukai = 1

        Label1.Text = ""
        PictureBox2.BringToFront()
        TextBox5.BringToFront()
        TextBox5.Focus()

        Button5.Text = "分数"
        TextBox5.Focus()

        TextBox6.Text = ""
        TextBox7.Text = ""

        ' kaitomae resets the status panel, and monde files the ungraded problem into the record
        ' cell for monsu; reportmondai later overwrites that cell with the graded image.
        kaitomae()

        monde()

        Me.BringToFront()


        If kaitohan = False And kaisetu = True Then
            monsu = monsu + 1
        End If
        kaitohan = False
        kaisetu = False
    End Sub

    ''' <summary>
    ''' Works only in fraction mode. fukai cycles 1, 2, 3, 1: step 2 sets the sign to minus and
    ''' steps 1 and 3 to plus, so one press from 1 gives minus but two are needed from 3.
    ''' </summary>
    Sub kotafugoatai()
        If uekai = 2 Then
            fukai = fukai + 1
            If fukai > 3 Then
                fukai = 1
            End If
            If fukai = 1 Then
                kotafugo = ""
                kotafugoa = 1
            End If

            If fukai = 2 Then
                kotafugo = "-"
                kotafugoa = -1
            End If

            If fukai = 3 Then
                kotafugo = ""
                kotafugoa = 1
            End If
            TextBox6.Focus()
            Label1.BringToFront()
            Label1.Text = kotafugo
        End If
    End Sub


    ''' <summary>
    ''' The denominator box takes digits and backspace only; this also keeps the characters of the
    ''' keypad command keys handled in TextBox6_KeyDown out of the box.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
     e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub


    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
     e.KeyChar <> ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Status panels for PictureBox3: kaitomae asks for an answer, kaitogosei marks it right,
    ''' kaitogomati marks it wrong, and tokikata asks for a click on the next problem. Each paints a
    ''' new bitmap and disposes its Graphics and Font.
    ''' </summary>
    Sub kaitomae()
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
    Sub kaitogosei()
        Dim ob As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gg2 As Graphics = Graphics.FromImage(ob)
        Dim fn As New Font("Arial", 40, FontStyle.Bold)

        gg2.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
        gg2.DrawString("正解", fn, Brushes.Violet, 16, 36)
        gg2.Dispose()
        fn.Dispose()
        PictureBox3.Image = ob
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        kotafugoatai()
    End Sub

    Sub kaitogomati()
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
    Sub tokikata()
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
    ''' Grid cell: monsuy = monsu Mod 10 with 0 mapped to 10, and monsux = Ceiling(monsu / 10). For
    ''' monsu = 13 that is column 2, row 3, drawn at (250, 100) scaled to 200 by 50.
    ''' </summary>
    Sub monde()
        If kirokuhyouji = True Then
            Form32.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If

        monsux = Math.Ceiling(monsu / 10)

        Dim mondai As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(canvasall)

        gg2.InterpolationMode = InterpolationMode.HighQualityBicubic

        ' The current record image is copied and drawn back at the picture box size before the new
        ' cell is added; when that image is canvasall itself, it is redrawn onto itself through
        ' the copy.
        If Form32.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As New Bitmap(Form32.PictureBox1.Image)
            gg2.DrawImage(kiroku, 0, 0, Form32.PictureBox1.Width, Form32.PictureBox1.Height)
            kiroku.Dispose()
        End If
        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose()
        mondai.Dispose()
        Form32.PictureBox1.Image = canvasall
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        bunseikirikae()
    End Sub

    ''' <summary>
    ''' Does what monde does, but files the graded image that kurikaito left in PictureBox1 into the
    ''' cell of the current monsu and then advances monsu. It must run before monsu changes, or the
    ''' graded image would land in the next cell.
    ''' </summary>
    Sub reportmondai()
        If kirokuhyouji = True Then
            Form32.Show()
        End If
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If

        monsux = Math.Ceiling(monsu / 10)

        Dim mondai As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(canvasall)

        gg2.InterpolationMode = InterpolationMode.HighQualityBicubic

        If Form32.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As New Bitmap(Form32.PictureBox1.Image)
            gg2.DrawImage(kiroku, 0, 0, Form32.PictureBox1.Width, Form32.PictureBox1.Height)
            kiroku.Dispose()
        End If
        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose()
        mondai.Dispose()
        Form32.PictureBox1.Image = canvasall

        monsu = monsu + 1
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        kurikaito()
    End Sub

    ''' <summary>
    ''' Shows the explanation and sets kaisetu, so the next Button1_Click counts this problem as
    ''' done; the button swap and tokikata happen even when there is no problem image.
    ''' </summary>
    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()
        tokikata()
        If PictureBox1.Image Is Nothing Then
            Exit Sub
        End If
        Form33.Show()

        kaisetu = True
        Form33.Focus()
    End Sub

    ''' <summary>
    ''' Grades the entry for the current mode and updates the correct (Label8), wrong (Label13) and
    ''' rate (Label10) counters. It draws the entry from x 450 on a copy of the problem image and
    ''' files it with reportmondai. An empty entry restores the answer button and sets han again
    ''' without counting anything.
    ''' </summary>
    Sub kurikaito()
        If PictureBox1.Image Is Nothing Then
            Exit Sub
        End If
        Button2.Hide()
        Button1.Show()

        ' Drawing on a copy leaves rutovas unmarked.
        Dim kaitoimage As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(kaitoimage)
        Dim penmaru As New Pen(Color.Black, 5)

        Dim midok As Integer

        If uekai = 3 Then
            If TextBox5.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If

            ' A whole answer is right only when the answer's denominator is 1.
            If kota1st = TextBox5.Text And kota2st = "1" Then
                gg2.FillRectangle(Brushes.LightCyan, 450, 0, 380, 130)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                gg2.FillRectangle(Brushes.Yellow, 450, 0, 380, 130)
                kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                If CheckBox1.Checked = True Then
                    Form33.Show()
                    Form33.Focus()
                End If
            End If
        End If


        If uekai = 2 Then
            If TextBox6.Text = "" Or TextBox7.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                Exit Sub
            End If
            ' A fraction is right only when the numerator (TextBox7) and denominator (TextBox6)
            ' equal kota1st and kota2st as strings, the denominator is not 1 and the chosen sign
            ' equals fugofa; an unreduced form such as 2√6 over 6 counts as wrong.
            If kota1st = TextBox7.Text And kota2st = TextBox6.Text And TextBox6.Text <> "1" And fugofa = kotafugoa Then
                gg2.FillRectangle(Brushes.LightCyan, 450, 0, 365, 130)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString
            Else
                gg2.FillRectangle(Brushes.Yellow, 450, 0, 365, 130)
                kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                If CheckBox1.Checked = True Then
                    Form33.Show()
                    Form33.Focus()
                End If
            End If
        End If
        ' Success rate in percent; the / operator yields a Double, so 2 of 3 shows as 66.66…
        ' rather than a rounded integer.
        Label10.Text = ((Integer.Parse(Label8.Text) * 100) / Integer.Parse(Label6.Text)).ToString

        Dim iti, tyo, iti2, juu As Integer
        Dim str, strn As String

        If uekai = 3 Then
            ' For a whole answer with a root, the text up to and including √ is drawn at 450, and
            ' the radicand follows at tyo = 29·iti + 485 under an overline 29 pixels per character
            ' plus 15 long. For "3√5", iti = 1, tyo = 514 and the line runs from 514 to 558.
            iti = TextBox5.Text.IndexOf("√")
            tyo = iti * 29 + 490 - 5
            If iti = -1 Then
                gg2.DrawString(TextBox5.Text, fnt, Brushes.Black, 450, 40)
            Else
                str = TextBox5.Text.Substring(0, iti + 1)
                strn = TextBox5.Text.Substring(iti + 1)
                midok = strn.Length * 29 + 15
                gg2.DrawString(str, fnt, Brushes.Black, 450, 40)
                gg2.DrawLine(rutopen, tyo, 45, tyo + midok, 45)
                gg2.DrawString(strn, fnt, Brushes.Black, tyo, 40)
            End If
        End If
        If uekai = 2 Then
            iti = TextBox7.Text.IndexOf("√")
            tyo = iti * 29 + 490 - 5
            ' A minus from the sign control is drawn at 445 and shifts the whole fraction 35
            ' pixels right.
            If kotafugoa = -1 Then
                juu = 35
                gg2.DrawString("-", fnt, Brushes.Black, 445, 42)
            Else
                juu = 0
            End If
            ' With no √, iti is -1 and tyo is 456. The bar spans the longer of numerator and
            ' denominator, and each row is shifted right by half the width it lacks.
            If iti = -1 Then
                If TextBox6.Text.Length > TextBox7.Text.Length Then
                    midok = TextBox6.Text.Length * 29 + 10
                Else
                    midok = TextBox7.Text.Length * 29 + 10
                End If
                gg2.DrawLine(rutopen, 450 + juu, 68, tyo + midok + 8 + juu, 68)
                iti2 = (tyo + midok - 455 - TextBox7.Text.Length * 29) / 2
                gg2.DrawString(TextBox7.Text, fnt, Brushes.Black, 450 + iti2 + juu, 10)
                iti2 = (tyo + midok - 455 - TextBox6.Text.Length * 29) / 2
                gg2.DrawString(TextBox6.Text, fnt, Brushes.Black, 450 + iti2 + juu, 70)
            Else
                ' With a √ the numerator is drawn as in whole mode at y 10, and the denominator is
                ' centred under the bar.
                str = TextBox7.Text.Substring(0, iti + 1)
                strn = TextBox7.Text.Substring(iti + 1)
                midok = strn.Length * 29 + 15
                gg2.DrawString(str, fnt, Brushes.Black, 450 + juu, 10)
                gg2.DrawLine(rutopen, tyo + juu, 15, tyo + midok + juu, 15)
                gg2.DrawString(strn, fnt, Brushes.Black, tyo + juu, 10)
                gg2.DrawLine(rutopen, 450 + juu, 68, tyo + midok + 5 + juu, 68)
                iti2 = (tyo + midok - 455 - TextBox6.Text.Length * 29) / 2
                gg2.DrawString(TextBox6.Text, fnt, Brushes.Black, 450 + iti2 + juu, 70)
            End If
        End If
        gg2.Dispose()
        PictureBox1.Image = kaitoimage
        PictureBox1.BringToFront()
        ' kaitohan tells Button1_Click that this problem was already counted by reportmondai.
        kaitohan = True
        han = False

        reportmondai()
    End Sub

    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        ' han is cleared once an answer is checked, by Enter or by the button, and set again by
        ' Button1_Click or an empty answer. A second Enter therefore moves focus to Button1
        ' instead of checking the same answer twice.
        If e.KeyCode = Keys.Enter Then
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            kurikaito()
        End If

        If e.KeyCode = Keys.R Then
            ' The KeyPress filter rejects the letter R itself, so only the √ appended here stays
            ' in the box.
            TextBox5.Text = TextBox5.Text & "√"
            TextBox5.Select(TextBox5.Text.Length, 0)

            ' Label15 is laid just after the √ as the radical's overline up to the box's right
            ' edge: for "2√" it starts at x 558 and is 107 pixels wide.
            Label15.Width = 165 - TextBox5.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 500 + TextBox5.Text.Length * 29
            Label15.BringToFront()
        End If
        If e.KeyCode = Keys.Divide Then
            bunseikirikae()
            TextBox6.Focus()
        End If

    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        ' Deleting the √ hides the overline bar again.
        If TextBox5.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
        End If
    End Sub
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        If TextBox7.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
        End If
    End Sub


    ''' <summary>
    ''' Appends √ to the entry of the current mode, TextBox5 for whole answers or the numerator
    ''' TextBox7 for fractions, and places the bar for that box.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If uekai = 3 Then
            TextBox5.Focus()
            TextBox5.Text = TextBox5.Text & "√"
            TextBox5.Select(TextBox5.Text.Length, 0)

            Label15.Width = 165 - TextBox5.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 500 + TextBox5.Text.Length * 29
            Label15.BringToFront()
        End If
        If uekai = 2 Then
            TextBox7.Focus()
            TextBox7.Text = TextBox7.Text & "√"
            TextBox7.Select(TextBox7.Text.Length, 0)

            Label15.Width = 165 - TextBox7.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 105
            Label15.Left = 550 + TextBox7.Text.Length * 29
            Label15.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Keypad shortcuts in the denominator box: Enter grades once, as in TextBox5_KeyDown; /
    ''' toggles mode; * jumps to the numerator; + sets the sign positive and - negative.
    ''' </summary>
    Private Sub TextBox6_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            kurikaito()
        End If

        If e.KeyCode = Keys.Divide Then
            bunseikirikae()
        End If

        If e.KeyCode = Keys.Multiply Then
            TextBox7.Focus()
        End If

        ' + always leaves the sign positive; flipping kotafugokai only picks fukai 1 or 3, which
        ' decides whether the next Button4 press turns the sign negative (from 1) or keeps it
        ' positive (from 3).
        If e.KeyCode = Keys.Add Then
            uekai = 2
            If kotafugokai = True Then
                kotafugo = ""
                kotafugoa = 1
                fukai = 3
                Label1.Text = kotafugo
                kotafugokai = False
            Else
                kotafugo = ""
                kotafugoa = 1
                fukai = 1
                Label1.Text = kotafugo
                kotafugokai = True
            End If
        End If

        If e.KeyCode = Keys.Subtract Then
            uekai = 2
            kotafugo = "-"
            kotafugoa = -1
            fukai = 2
            Label1.Text = kotafugo
        End If
    End Sub

    ''' <summary>
    ''' Same shortcuts for the numerator box, where * jumps to the denominator and R also appends √
    ''' with the bar placed for this box.
    ''' </summary>
    Private Sub TextBox7_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            kurikaito()
        End If

        If e.KeyCode = Keys.Divide Then
            bunseikirikae()
        End If

        If e.KeyCode = Keys.Multiply Then
            TextBox6.Focus()
        End If

        If e.KeyCode = Keys.Add Then
            uekai = 2
            If kotafugokai = True Then
                kotafugo = ""
                kotafugoa = 1
                fukai = 3
                Label1.Text = kotafugo
                kotafugokai = False
            Else
                kotafugo = ""
                kotafugoa = 1
                fukai = 1
                Label1.Text = kotafugo
                kotafugokai = True
            End If
        End If

        If e.KeyCode = Keys.Subtract Then
            uekai = 2
            kotafugo = "-"
            kotafugoa = -1
            fukai = 2
            Label1.Text = kotafugo
        End If

        If e.KeyCode = Keys.R Then
            TextBox7.Text = TextBox7.Text & "√"
            TextBox7.Select(TextBox7.Text.Length, 0)

            Label15.Width = 165 - TextBox7.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 105
            Label15.Left = 550 + TextBox7.Text.Length * 29
            Label15.BringToFront()
        End If

    End Sub
    ''' <summary>
    ''' Whole entries accept digits, backspace, '-' and '.'; √ enters only through the R key or
    ''' Button7.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
     e.KeyChar <> ChrW(Keys.Back) AndAlso
     e.KeyChar <> "-"c AndAlso
     e.KeyChar <> "."c Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Toggles uekai between 2 (fraction) and 3 (whole), since any value above 3 wraps to 2; every
    ''' switch clears all three entry boxes.
    ''' </summary>
    Sub bunseikirikae()
        uekai = uekai + 1
        If uekai > 3 Then
            uekai = 2
        End If

        If uekai = 2 Then
            PictureBox2.BringToFront()
            TextBox5.Text = ""
            TextBox6.Text = ""
            TextBox7.Text = ""
            Label1.BringToFront()
            Label2.BringToFront()
            TextBox6.BringToFront()
            TextBox7.BringToFront()
            TextBox6.Focus()
            Button5.Text = "切替"
            Button4.Show()
        End If
        If uekai = 3 Then
            TextBox5.Text = ""
            TextBox6.Text = ""
            TextBox7.Text = ""
            PictureBox2.BringToFront()
            TextBox5.BringToFront()
            Button5.Text = "分数"
            TextBox5.Focus()
            Button4.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Closing this form closes the record, explanation and other related forms as well.
    ''' </summary>
    Private Sub form31_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Form32.Close()
        Form33.Close()
        Form34.Close()
        Form35.Close()
        Form16.Close()
        Form17.Close()
    End Sub


    ''' <summary>
    ''' The help text says that inside an entry box, / switches between fraction and whole entry, *
    ''' switches between numerator and denominator, and + or - sets the sign.
    ''' </summary>
    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseDoubleClick


        System.Windows.Forms.MessageBox.Show("カーソルがTextBox内にあるとき" & vbLf & vbLf &
                                             "　分数と整数の切替えは，「/」でも切替えができます。" & vbLf & vbLf &
                                             "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" & vbLf & vbLf &
                                             "　分数の符号の切替えは，「+-」でもできます。", "入力説明", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)


    End Sub

    ''' <summary>
    ''' Enter on Button1 grades only while han is still set.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        If e.KeyCode = Keys.Enter And han Then
            kurikaito()
        End If
    End Sub

    ''' <summary>
    ''' Counts ssc by how far the string shrinks when ssc is removed; for a one-character ssc that
    ''' is the number of occurrences, so ("3×4×5", "×") gives 2. String.Replace rejects an empty
    ''' ssc.
    ''' </summary>
    Function countchar(ss As String, ssc As String) As Integer
        Dim ss2 As String
        ss2 = ss.Replace(ssc, "")
        Return ss.Length - ss2.Length
    End Function
    ''' <summary>
    ''' Estimates the drawn width in pixels of an expression: 31 per ×, ÷ or full-width ＋, 18 per -,
    ''' ( or ), 15 per half-width space, 40 per full-width space, 30 per other character, plus 7.
    ''' For "(-3)×2" that is 60 + 31 + 54 + 7 = 152.
    ''' </summary>
    Function dotsu(sss As String) As Integer
        Dim kakek As Integer '掛け算
        Dim waroki As Integer '割り算
        Dim tasub As Integer '足し算
        Dim hugor As Integer 'マイナス記号　　数字と記号がある場合
        Dim hankk As Integer 'スペース  半角
        Dim zenkk As Integer 'スフェース 全角
        Dim mozi As Integer '文字数 辺長１
        Dim kakkoa As Integer '括弧
        Dim kakkob As Integer '閉じ括弧
        Dim keisu As Integer

        kakek = countchar(sss, "×")
        waroki = countchar(sss, "÷")
        tasub = countchar(sss, "＋")
        keisu = kakek + waroki + tasub

        hugor = countchar(sss, "-")
        kakkoa = countchar(sss, "(")
        kakkob = countchar(sss, ")")
        Dim hugosu As Integer
        hugosu = hugor + kakkoa + kakkob

        hankk = countchar(sss, " ")
        zenkk = countchar(sss, "　")

        mozi = sss.Length - keisu - hugosu - hankk - zenkk

        Return mozi * 30 + keisu * 31 + hugosu * 18 + hankk * 15 + zenkk * 40 + 7

    End Function

    ''' <summary>
    ''' Draws √ over sn squared with a small exponent 2; fugo = -1 wraps it as (-sn) and moves the
    ''' exponent and overline 18 pixels left of the plus layout. sn = "3" with fugo = -1 returns 38
    ''' + 108 + 11 - 4 = 153, and an empty sn draws nothing and returns 0.
    ''' </summary>
    Function rutonaka2(itix As Integer, itiy As Integer, fugo As Integer, sn As String) As Integer
        Dim tyo As Integer
        Dim stx As String
        Dim hosei As Integer

        If sn = "" Then
            tyo = 0
            Return 0
        End If

        If fugo = -1 Then
            stx = "(" & "-" & sn & ")"
            hosei = -4
        Else
            stx = sn
            hosei = 14
        End If

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(stx, fnbig, Brushes.Black, 38, 0)
        g.DrawString("2", fnsisu, Brushes.Black, 27 * stx.Length + 38 - 8 + hosei, 6)
        g.DrawLine(rutopen, 38, 5, 27 * stx.Length + 20 + 38 + hosei, 5)

        ggb.DrawImage(mgaa, itix, itiy)
        tyo = 38 + 27 * stx.Length + 11 + hosei
        Return tyo
    End Function

    ''' <summary>
    ''' Draws a fraction whose numerator and denominator each have their own √, shifting the shorter
    ''' by half the 27-pixels-per-character difference. Returns 38 + 27 × the longer length + 20, or
    ''' 0 when either part is empty.
    ''' </summary>
    Function rutobun2(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim tyo As Integer
        Dim tyss As Integer
        Dim lenhs As String
        If usn = "" Or ssn = "" Then
            tyo = 0
            Return 0
        End If

        If usn.Length > ssn.Length Then
            lenhs = usn
        Else
            lenhs = ssn
        End If

        tyss = (Math.Abs(usn.Length - ssn.Length) * 27) / 2

        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        If usn.Length > ssn.Length Then
            gb.DrawString("√", fnbig, Brushes.Black, 0, 0)
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 1)
            gb.DrawLine(rutopen, 38, 5, 27 * usn.Length + 20 + 38, 5)
            gb.DrawString("√", fnbig, Brushes.Black, tyss, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38 + tyss, 56)
            gb.DrawLine(rutopen, 38 + tyss, 60, 27 * ssn.Length + 20 + 38 + tyss, 60)
        Else
            gb.DrawString("√", fnbig, Brushes.Black, tyss, 0)
            gb.DrawString(usn, fnbig, Brushes.Black, 38 + tyss, 1)
            gb.DrawLine(rutopen, 38 + tyss, 5, 27 * usn.Length + 20 + 38 + tyss, 5)
            gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
            gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)
        End If
        gb.DrawLine(rutopen, 5, 53, 27 * lenhs.Length + 20 + 38 + 10, 53)

        ggb.DrawImage(mgbb, itix, itiy)
        tyo = 38 + 27 * lenhs.Length + 20
        Return tyo
    End Function


    ''' <summary>
    ''' Draws √ssn, then an exponent sisu in the small font when it is above 1, then "×nsn" under
    ''' the same overline. An empty nsn sets sis to -10 whether or not an exponent was drawn; an
    ''' empty ssn returns 0.
    ''' </summary>
    Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        Dim tyo As Integer
        Dim stx As String
        Dim sis As Integer

        If ssn = "" Then
            tyo = 0
            Return 0
        End If

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)

        If sisu > 1 Then
            sis = 21
            g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6)
        Else
            sis = 0
        End If


        If nsn = "" Then
            stx = ""
            sis = -10
        Else
            stx = "×" & nsn
        End If
        g.DrawString(stx, fnbig, Brushes.Black, 27 * ssn.Length + 38 + sis, 0)
        g.DrawLine(rutopen, 38, 5, 27 * stx.Length + 82 + sis + 27 * ssn.Length, 5)

        ggb.DrawImage(mgaa, itix, itiy)
        tyo = 38 + 27 * stx.Length + 34 + sis + 27 * ssn.Length
        Return tyo
    End Function

    ''' <summary>
    ''' Draws √(nsn×ssn) under one overline; when sisu is above 1 the exponent drawn is the text
    ''' "2", and the line and returned width grow by 7. Returns 0 if either part is empty.
    ''' </summary>
    Function rutosoto2(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        Dim tyo As Integer
        Dim stx As String
        Dim sis As Integer

        If nsn = "" Or ssn = "" Then
            tyo = 0
            Return 0
        End If

        stx = nsn & "×" & ssn

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(stx, fnbig, Brushes.Black, 38, 0)

        If sisu > 1 Then
            sis = 7
            g.DrawString("2", fnsisu, Brushes.Black, 27 * stx.Length + 20 + 38 + 7 + sis, 6)
        Else
            sis = 0
        End If
        g.DrawLine(rutopen, 38, 5, 27 * stx.Length + 20 + 38 + 28 + sis, 5)

        ggb.DrawImage(mgaa, itix, itiy)
        tyo = 38 + 27 * stx.Length + 10 + 18 + 10 + sis
        Return tyo
    End Function

    ''' <summary>
    ''' Draws √sn and returns 38 for the glyph plus 27 per character plus 10, so "3" returns 75; an
    ''' empty sn draws nothing and returns 0.
    ''' </summary>
    Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        Dim tyo As Integer
        If sn = "" Then
            tyo = 0
            Return 0
        End If

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)


        ggb.DrawImage(mgaa, itix, itiy)
        tyo = 38 + 27 * sn.Length + 10
        Return tyo
    End Function
    ''' <summary>
    ''' Draws (√sn), or (-√sn) with everything after the bracket shifted 30 pixels right, and adds
    ''' sisu as a small exponent after the closing bracket when it is above 1.
    ''' </summary>
    Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        Dim tyo As Integer
        Dim sis As Integer
        Dim fugopx As Integer
        If sn = "" Then
            tyo = 0
            Return 0
        End If

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        If fugoa = -1 Then
            g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
            fugopx = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            fugopx = 0
        End If
        g.DrawString(sn, fnbig, Brushes.Black, 53 + fugopx, 0)
        g.DrawLine(rutopen, 58 + fugopx, 5, 27 * sn.Length + 73 + fugopx, 5)
        g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + fugopx, 0)

        If sisu > 1 Then
            g.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + fugopx, 0)
            sis = 65 + fugopx
        Else
            sis = 45 + fugopx
        End If

        ggb.DrawImage(mgaa, itix, itiy)
        tyo = 38 + 27 * sn.Length + sis
        Return tyo
    End Function

    ''' <summary>
    ''' Draws one √ over a fraction. The glyph is drawn on mgaa, which is then scaled from 80 to 160
    ''' pixels high onto mgbb; that also covers all of mgbb, so gb needs no separate clear. The area
    ''' at x 38 to 83, y 0 to 20 is then whited out before the overline, fraction bar and rows are
    ''' added. ("2", "3") returns 38 + 27 + 15 = 80.
    ''' </summary>
    Function rutobun(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim tyo As Integer
        Dim tyss As Integer
        Dim lenhs As String
        If usn.Length > ssn.Length Then
            lenhs = usn
        Else
            lenhs = ssn
        End If

        If ssn = "" And usn = "" Then
            tyo = 0
            Return 0
        End If

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        gb.InterpolationMode = InterpolationMode.HighQualityBicubic
        gb.DrawImage(mgaa, 0, 0, 350, 160)
        gb.FillRectangle(Brushes.White, 38, 0, 45, 20)
        gb.DrawLine(rutopen, 35, 5, 27 * lenhs.Length + 20 + 38, 5)
        gb.DrawLine(rutopen, 40, 54, 27 * lenhs.Length + 20 + 35, 54)


        tyss = (Math.Abs(usn.Length - ssn.Length) * 27) / 2

        If usn.Length > ssn.Length Then
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38 + tyss, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 38 + tyss, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 50)
        End If

        ggb.DrawImage(mgbb, itix, itiy)
        tyo = 38 + 27 * lenhs.Length + 15
        Return tyo
    End Function

    ''' <summary>
    ''' Draws the same stretched fraction inside brackets, with a minus at (20, 25) when fugoa is -1
    ''' and sisu as a small exponent after the closing bracket when it is above 1.
    ''' </summary>
    Function rutobunkakko(itix As Integer, itiy As Integer, fugoa As Integer, usn As String, ssn As String, sisu As Integer) As Integer
        Dim tyo As Integer
        Dim tyss As Integer
        Dim lenhs As String
        Dim fugopx As Integer
        If usn.Length > ssn.Length Then
            lenhs = usn
        Else
            lenhs = ssn
        End If

        If ssn = "" And usn = "" Then
            tyo = 0
            Return 0
        End If

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)

        If fugoa = -1 Then
            g.DrawString("(  √", fnbig, Brushes.Black, 0, 0)
            fugopx = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            fugopx = -2
        End If
        tyo = 38 + 27 * lenhs.Length + 17 + 20 + fugopx
        g.DrawString(")", fnbig, Brushes.Black, tyo, 0)
        gb.InterpolationMode = InterpolationMode.HighQualityBicubic
        gb.DrawImage(mgaa, 0, 0, 350, 160)
        If fugoa = -1 Then
            gb.DrawString("-", fnbig, Brushes.Black, 20, 25)
        End If
        gb.FillRectangle(Brushes.White, 56 + fugopx, 0, 45, 20)
        gb.DrawLine(rutopen, 53 + fugopx, 5, 27 * lenhs.Length + 78 + fugopx, 5)
        gb.DrawLine(rutopen, 60 + fugopx, 54, 27 * lenhs.Length + 75 + fugopx, 54)


        tyss = (Math.Abs(usn.Length - ssn.Length) * 27) / 2

        If usn.Length > ssn.Length Then
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + fugopx, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + tyss + fugopx, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + tyss + fugopx, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + fugopx, 50)
        End If
        If sisu > 1 Then
            gb.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * lenhs.Length + 55 + fugopx, 0)
            tyo = 38 + 27 * lenhs.Length + 60 + fugopx
        Else
            tyo = 38 + 27 * lenhs.Length + 53 + fugopx
        End If

        ggb.DrawImage(mgbb, itix, itiy)

        Return tyo
    End Function

    ''' <summary>
    ''' Draws a fraction whose rows are a coefficient followed by √radicand: musn√usn over mssn√ssn.
    ''' A row whose coefficient and radicand are both "1" shows just 1; otherwise whichever of the
    ''' two is "1" is left out.
    ''' </summary>
    Function rutobun3(itix As Integer, itiy As Integer, musn As String, mssn As String, usn As String, ssn As String) As Integer
        Dim tyo As Integer
        Dim tyss As Integer
        Dim lenhs As String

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

        ' The width comes from each row's combined character count; the shorter row is shifted by
        ' tyss, half of 27 pixels per character of difference, and a row with no radicand is
        ' centred as plain text.
        If usn.Length + musn.Length > ssn.Length + mssn.Length Then
            lenhs = usn + musn
        Else
            lenhs = ssn + mssn
        End If

        tyss = (Math.Abs(usn.Length + musn.Length - ssn.Length - mssn.Length) * 27) / 2

        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        If usn.Length + musn.Length > ssn.Length + mssn.Length Then
            If usn = "" Then
                ' With ff2 = "12" over √3: the top row is "12" alone, centred at (117 - 54) / 2 =
                ' 31.5, stored as 32. The bottom row starts at tyss = 13.5, stored as 14, the bar
                ' runs from 5 to 122 and 112 is returned.
                tyo = ((27 * lenhs.Length + 20 + 38 + 5) - 27 * musn.Length) / 2
                gb.DrawString(musn, fnbig, Brushes.Black, tyo, 0)
            Else
                gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
                gb.DrawString("√", fnbig, Brushes.Black, musn.Length * 27, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, musn.Length * 27 + 38, 1)
                gb.DrawLine(rutopen, 38 + musn.Length * 27, 5, 27 * usn.Length + 20 + 38 + musn.Length * 27, 5)
            End If

            If ssn = "" Then
                tyo = ((27 * lenhs.Length + 20 + 38 + 5) - 27 * mssn.Length) / 2
                gb.DrawString(mssn, fnbig, Brushes.Black, tyo, 55)
            Else
                gb.DrawString(mssn, fnbig, Brushes.Black, tyss, 55)
                gb.DrawString("√", fnbig, Brushes.Black, tyss + mssn.Length * 27, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + tyss + mssn.Length * 27, 56)
                gb.DrawLine(rutopen, 38 + tyss + mssn.Length * 27, 60, 27 * ssn.Length + 20 + 38 + tyss + mssn.Length * 27, 60)

            End If
        Else
            If usn = "" Then
                tyo = ((27 * lenhs.Length + 20 + 38 + 5) - 27 * musn.Length) / 2
                gb.DrawString(musn, fnbig, Brushes.Black, tyo, 0)
            Else
                gb.DrawString(musn, fnbig, Brushes.Black, tyss, 0)
                gb.DrawString("√", fnbig, Brushes.Black, tyss + musn.Length * 27, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + tyss + musn.Length * 27, 1)
                gb.DrawLine(rutopen, 38 + tyss + musn.Length * 27, 5, 27 * usn.Length + 20 + 38 + tyss + musn.Length * 27, 5)
            End If

            If ssn = "" Then
                tyo = ((27 * lenhs.Length + 20 + 38 + 5) - 27 * musn.Length) / 2
                gb.DrawString(mssn, fnbig, Brushes.Black, tyo, 55)
            Else
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, mssn.Length * 27, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + mssn.Length * 27, 56)
                gb.DrawLine(rutopen, 38 + mssn.Length * 27, 60, 27 * ssn.Length + 20 + 38 + mssn.Length * 27, 60)

            End If

        End If

        gb.DrawLine(rutopen, 5, 53, 27 * lenhs.Length + 20 + 38 + 10, 53)

        ggb.DrawImage(mgbb, itix, itiy)
        tyo = 38 + 27 * lenhs.Length + 20
        Return tyo
    End Function
End Class
