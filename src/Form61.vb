Public Class Form61
    ''' <summary>
    ''' monsu is the 1-based problem number that picks the record slot; monsux and monsuy are that
    ''' slot's column and row; naka is the integer part of the expected answer; uekai is set to 3
    ''' before each problem and must be 3 for kurikaito to mark.
    ''' </summary>
    Public fa1, ba1, fa2, ba2, ba3, naka, monsu, monsux, monsuy, uekai As Integer
    Public fugo1, fugo2 As Integer
    Public kotafugo As String
    Public f1, b1, f2, b2, b3, kota1st, kota2st, ff1, ff2, fu1, fu2 As String
    Public kota1, kota2, fukai, yaku As Integer
    Public zenkai As Integer
    ''' <summary>
    ''' Built once when the form is constructed, at the size of Form62's picture box, so it keeps
    ''' every thumbnail for the whole session; the initializer touches Form62's default instance at
    ''' that moment.
    ''' </summary>
    Public canvasall As Bitmap = New Bitmap(Form62.PictureBox1.Width, Form62.PictureBox1.Height)
    Public kirokuhyouji, han As Boolean
    Public sspeed As Integer
    Public kaitohan, kaisetu As Boolean
    Public monpattern, sisu1, sisu2 As Integer
    Public maeato As Integer
    Public kotafugokai As Boolean
    Public canvas As New Bitmap(900, 130)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Problem strip shown in PictureBox1. It is the same bitmap object for every problem, and each
    ''' case clears only its left 610 pixels before redrawing.
    ''' </summary>
    Dim rutovas As New Bitmap(900, 130)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)

    ''' <summary>
    ''' Single-row scratch tile: each one-line radical helper clears it, draws into it, then stamps
    ''' the whole 350x80 tile, white background included, onto rutovas at the caller's position.
    ''' </summary>
    Dim mgaa As New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)

    ''' <summary>
    ''' Two-row scratch tile used only by rutobun2 for one radical stacked over another.
    ''' </summary>
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)

    ''' <summary>
    ''' The layout arithmetic throughout assumes about 27 pixels per character of these 40-point
    ''' fonts on the problem strip and 29 pixels per character in the answer area.
    ''' </summary>
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    ''' <summary>
    ''' Four-pixel pen for the overbars of every drawn radical and for the bar between stacked
    ''' radicals.
    ''' </summary>
    Dim rutopen As New Pen(Color.Black, 4)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 20)


    ''' <summary>
    ''' One shared generator for all random choices, so successive problems are drawn from a single
    ''' sequence.
    ''' </summary>
    Dim rnd As New Random
    Dim fatai As Integer
    ''' <summary>
    ''' Puts the form into the state it needs before the first problem: record window on, counters
    ''' at problem 1, the expected-answer boxes hidden, and both answer overbars collapsed to zero
    ''' width.
    ''' </summary>
    Private Sub form61_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        kirokuhyouji = True
        Button3.Text = "記録非表示"

        monsu = 1
        fukai = 1
        uekai = 3

        Button1.Text = "問題表示"
        TextBox1.Hide()
        TextBox2.Hide()
        sspeed = 0
        kaitohan = False
        kaisetu = False
        kotafugokai = False
        Label15.Width = 0
        Label15.SendToBack()

        Label16.Width = 0
        Label16.SendToBack()

    End Sub

    ''' <summary>
    ''' Toggles the record window. When it is turned back on, the window is shown again and given
    ''' canvasall, which keeps all thumbnails drawn while it was hidden.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form62.Hide()
        End If

        If kirokuhyouji = True Then
            Form62.Show()
            Form62.PictureBox1.Image = Me.canvasall
        End If

    End Sub

    ''' <summary>
    ''' Starts the next problem: it settles the problem count, then builds, draws and records a
    ''' fresh expression.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' VB reads this as ((kaitohan = True) = False) And kaisetu, so monsu advances only when
        ' the explanation was opened without marking. A marked problem already advanced monsu
        ' inside reportmondai. Example: Button6 then Button1 leaves kaitohan False and kaisetu
        ' True, so monsu goes from 4 to 5.
        If kaitohan = True = False And kaisetu = True Then
            monsu = monsu + 1
        End If
        kaitohan = False
        kaisetu = False
        ' monsu past 30 means all 30 slots have been recorded, so the closing form is shown and no
        ' new problem is built.
        If monsu > 30 Then
            Form64.Show()
            Form64.BringToFront()
        Else
            ' Allows exactly one marking for this problem; kurikaito and the Enter handlers clear
            ' it.
            han = True
            Button2.Show()
            ' Label6 counts problems shown and is the divisor for the percentage in kurikaito; its
            ' text must parse as an integer or Parse throws.
            Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString
            TextBox5.Text = ""
            TextBox8.Text = ""
            Button1.Text = "次の問題"
            ' Button1 stays hidden until the problem is marked or the explanation is opened, since
            ' both kurikaito and Button6 show it again.
            Button1.Hide()
            Form63.Close()

            fukai = 1
            uekai = 3
            kotafugo = ""

            '問題開始
            Dim rand As New Random()

            PictureBox1.BringToFront()


            ' Candidate radicands sit at indices 1 to 7 and index 0 is unused. Next's upper bound
            ' is exclusive, so rnd.Next(1, 7) yields 1 to 6 and the radicand is one of 2, 3, 5, 6,
            ' 7 or 10.
            Dim simesi(26) As Integer
            simesi(1) = 2
            simesi(2) = 3
            simesi(3) = 5
            simesi(4) = 6
            simesi(5) = 7
            simesi(6) = 10
            simesi(7) = 11

            fa1 = simesi(rnd.Next(1, 7))
            ' Both integers lie in 1 to 9. When they match, ba2 is raised by one, so the pair
            ' always differs and ba2 can reach 10.
            ba1 = rnd.Next(1, 10)
            ba2 = rnd.Next(1, 10)
            If ba1 = ba2 Then
                ba2 = ba2 + 1
            End If
            f1 = fa1.ToString
            ' Next(0, 4) gives 0 to 3, and two of those four values are below 2, so each sign is
            ' minus half the time.
            If rnd.Next(0, 4) < 2 Then '半々の確率で出現
                fugo1 = -1
                b1 = "- " & ba1.ToString
            Else
                fugo1 = 1
                b1 = "+ " & ba1.ToString
            End If
            If rnd.Next(0, 4) < 2 Then '半々の確率で出現
                fugo2 = -1
                b2 = "- " & ba2.ToString
            Else
                fugo2 = 1
                b2 = "+ " & ba2.ToString
            End If
            ' monpattern is fixed at 4 just before the Select, so Case 4 is the branch taken.
            monpattern = 4
            Select Case monpattern
                Case 1
                    ' Case 1 expands (√a + b1)(√a + b2) = (a + b1·b2) + (b1 + b2)√a, with the
                    ' signed sum held in ba3. Example: a = 3, b1 = +2, b2 = −5 gives ba3 = −3 and
                    ' naka = 3 − 10 = −7, so kota1st is "-7-3√3" and kota2st is "-3√3-7".
                    ba3 = ba1 * fugo1 + ba2 * fugo2 'それぞれそプラス・マイナスの掛け算を行って１つのるーとにする

                    If ba3 > 0 Then
                        ff1 = "+"
                    Else
                        ff1 = "-"
                    End If

                    ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)


                    ggb.DrawString("(", fnbig, Brushes.Black, 0, 40)


                    Dim tan As Integer
                    ' ruto returns the width it drew measured from its own x, so adding 30 leaves
                    ' room after the "(" drawn at x = 0.
                    tan = ruto(25, 40, f1) + 30
                    ggb.DrawString(b1 & ")(", fnbig, Brushes.Black, tan, 40)


                    Dim tan2 As Integer
                    ' The next start is estimated from b1's character count at 27 pixels each, not
                    ' measured.
                    tan2 = tan + b1.Length * 27 + 30

                    Dim tan3 As Integer
                    tan3 = ruto(tan2, 40, f1) + 10 + tan2

                    ggb.DrawString(b2 & ") =", fnbig, Brushes.Black, tan3, 40)
                    PictureBox1.Image = rutovas

                    naka = fa1 + ba1 * fugo1 * ba2 * fugo2

                    ' kota1st puts the integer part first and leaves it out when it is zero. A
                    ' coefficient of ±1 is written as a bare √, and a zero coefficient leaves only
                    ' the integer, or "0" when both parts vanish.
                    If naka = 0 Then
                        kota1st = ""
                    Else
                        kota1st = naka.ToString
                    End If
                    If ba3 = -1 Then
                        kota1st = kota1st & "-√" & f1
                    ElseIf ba3 = 1 Then
                        kota1st = kota1st & "+√" & f1
                    ElseIf ba3 = 0 Then
                        kota1st = kota1st
                        If kota1st = "" Then
                            kota1st = "0"
                        End If
                    Else
                        kota1st = kota1st & ff1 & Math.Abs(ba3).ToString & "√" & f1
                    End If


                    ' kota2st writes the same value with the radical term first and the integer
                    ' after it with an explicit sign, so either order of terms is accepted.
                    If ba3 = -1 Then
                        kota2st = "-√" & f1
                    ElseIf ba3 = 1 Then
                        kota2st = "√" & f1
                    ElseIf ba3 = 0 Then
                        kota2st = ""
                    Else
                        kota2st = ba3.ToString & "√" & f1
                    End If
                    If naka = 0 Then
                        If kota2st = "" Then
                            kota2st = "0"
                        Else
                            kota2st = kota2st
                        End If
                    Else '外がある

                        If naka > 0 Then
                            kota2st = kota2st & "+" & naka.ToString
                        Else
                            kota2st = kota2st & naka.ToString
                        End If
                    End If
                ' Case 2 expands (√a ± b)² = (a + b²) ± 2b√a, with the whole drawing shifted right
                ' by tane. Example: a = 5, b = −3 gives naka = 14 and ba3 = 6, so kota1st is
                ' "14-6√5" and kota2st is "-6√5+14".
                Case 2
                    Dim tane As Integer
                    tane = 150
                    ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)
                    ggb.DrawString("(", fnbig, Brushes.Black, tane, 40)


                    Dim tan As Integer
                    tan = ruto(25 + tane, 40, f1) + 30 + tane
                    ggb.DrawString(b1 & ")", fnbig, Brushes.Black, tan, 40)


                    Dim tan2 As Integer
                    tan2 = tan + b1.Length * 27 + 13
                    ggb.DrawString("2", fnsisu, Brushes.Black, tan2, 40)


                    ggb.DrawString(" =", fnbig, Brushes.Black, tan2 + 10, 40)
                    PictureBox1.Image = rutovas
                    naka = fa1 + ba1 * ba1
                    ba3 = 2 * ba1

                    If fugo1 = -1 Then
                        ff1 = "-"
                    Else
                        ff1 = "+"
                    End If

                    kota1st = naka.ToString & ff1 & ba3.ToString & "√" & f1

                    If ff1 = "-" Then
                        If naka > 0 Then
                            kota2st = "-" & ba3.ToString & "√" & f1 & "+" & naka.ToString
                        Else
                            kota2st = "-" & ba3.ToString & "√" & f1 & naka.ToString
                        End If
                    Else
                        If naka > 0 Then
                            kota2st = ba3.ToString & "√" & f1 & "+" & naka.ToString
                        Else
                            kota2st = ba3.ToString & "√" & f1 & naka.ToString
                        End If
                    End If


                ' Case 3 uses the difference of squares, (√a + b)(√a − b) = a − b², so the answer
                ' is a single integer. Example: a = 7, b = 3 gives "-2". Only kota1st is assigned
                ' here.
                Case 3 '(a+√b)*(a-√b)
                    ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)


                    ggb.DrawString("(", fnbig, Brushes.Black, 0, 40)


                    Dim tan As Integer
                    tan = ruto(25, 40, f1) + 30
                    ggb.DrawString("+" & ba1.ToString & ")(", fnbig, Brushes.Black, tan, 40)

                    Dim tan2 As Integer
                    tan2 = tan + b1.Length * 27 + 15

                    Dim tan3 As Integer
                    tan3 = ruto(tan2, 40, f1) + 10 + tan2

                    ggb.DrawString("-" & ba1.ToString & ") =", fnbig, Brushes.Black, tan3, 40)
                    PictureBox1.Image = rutovas


                    naka = fa1 - ba1 * ba1
                    kota1st = naka.ToString


                ' Case 4 draws (√a + √b)(√a − √b) with b = ba1. Each piece starts at the previous
                ' x plus the width returned by ruto, so the expression lays itself out left to
                ' right.
                Case 4
                    ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)


                    ggb.DrawString("(", fnbig, Brushes.Black, 0, 40)



                    Dim tan As Integer
                    tan = ruto(25, 40, f1) + 30
                    ggb.DrawString("+", fnbig, Brushes.Black, tan, 40)

                    Dim tan2 As Integer
                    tan2 = ruto(tan + 35, 40, ba1.ToString) + tan + 35

                    ggb.DrawString(")(", fnbig, Brushes.Black, tan2 + 5, 40)

                    Dim tan3 As Integer
                    tan3 = ruto(tan2 + 45, 40, f1) + tan2 + 45

                    ggb.DrawString("-√", fnbig, Brushes.Black, tan3, 40)


                    Dim tan4 As Integer
                    tan4 = ruto(tan3 + 35, 40, ba1.ToString) + tan3 + 35

                    ggb.DrawString(")=", fnbig, Brushes.Black, tan4 + 5, 40)
                    PictureBox1.Image = rutovas

                    ' The product equals a − b. Example: fa1 = 6 and ba1 = 9 give "-3".
                    naka = fa1 - ba1
                    kota1st = naka.ToString

            End Select
            ' These boxes were hidden in Load and only hold the expected answers.
            TextBox1.Text = kota1st
            TextBox2.Text = kota2st

            ' Marking in kurikaito runs only while uekai is 3, so it is reset for every problem.
            uekai = 3

            fukai = 1


            PictureBox2.BringToFront()
            TextBox5.BringToFront()
            TextBox5.Focus()
            TextBox5.Focus() 'ダメだった時が気になるのでもう一回呼び出す
            ' Shows the "enter an answer" prompt panel in PictureBox3.
            kaitomae()

            ' Records the unmarked problem in slot monsu now; reportmondai later overwrites the
            ' same slot with the marked image before advancing monsu.
            monde()
            Me.BringToFront()

            If kaitohan = True = False And kaisetu = True Then
                monsu = monsu + 1
            End If
            kaitohan = False
            kaisetu = False
        End If


    End Sub

    ''' <summary>
    ''' Draws √usn stacked over √ssn with a bar between them into mgbb, centring the shorter one by
    ''' half the length difference, then stamps the tile at (itix, itiy). Returns 38 + 27 × longer
    ''' length + 20, or 0 without drawing when either string is empty. Example: usn "12", ssn "3"
    ''' gives haba 13.5, stored as 14, and a return of 112.
    ''' </summary>
    Function rutobun2(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim itisenx As Integer
        Dim haba, span As Integer
        Dim lenhs As String

        If usn = "" Or ssn = "" Then
            Return 0
        End If


        If usn.Length > ssn.Length Then
            lenhs = usn
        Else
            lenhs = ssn
        End If
        ' The Double result is stored in an Integer, and VB rounds halves to even when it does
        ' this, so 13.5 becomes 14.
        haba = Math.Abs(usn.Length - ssn.Length) * 27 / 2

        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)

        ' A numerator of "1" is drawn plainly, centred over the lower radical, with no root sign
        ' of its own.
        If usn = "1" Then
            span = (27 * lenhs.Length + 68) / 2 - 15
            gb.DrawString("1", fnbig, Brushes.Black, span, 1)

            gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
            gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)
        Else

            If usn.Length > ssn.Length Then


                gb.DrawString("√", fnbig, Brushes.Black, 0, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38, 1)
                gb.DrawLine(rutopen, 38, 5, 27 * usn.Length + 20 + 38, 5)

                gb.DrawString("√", fnbig, Brushes.Black, haba, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + haba, 56)
                gb.DrawLine(rutopen, 38 + haba, 60, 27 * ssn.Length + 20 + 38 + haba, 60)
            Else


                gb.DrawString("√", fnbig, Brushes.Black, haba, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + haba, 1)
                gb.DrawLine(rutopen, 38 + haba, 5, 27 * usn.Length + 20 + 38 + haba, 5)
                gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
                gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)
            End If
        End If

        ' The separating bar at y = 53 spans the longer operand plus margins.
        gb.DrawLine(rutopen, 5, 53, 27 * lenhs.Length + 20 + 38 + 10, 53)


        ggb.DrawImage(mgbb, itix, itiy)
        itisenx = 38 + 27 * lenhs.Length + 20

        Return itisenx
    End Function

    ''' <summary>
    ''' Rejects every key except 0 to 9 and backspace by marking it handled.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Inserts √ into TextBox5 while TextBox8 is empty, otherwise into TextBox8, then stretches
    ''' that box's overbar label from the caret to the box's right edge. Example: TextBox5 "3√" of
    ''' length 2 gives width 180 − 58 = 122 at left 580 + 58 = 638.
    ''' </summary>
    Private Sub Button7_Click_1(sender As Object, e As EventArgs) Handles Button7.Click
        If TextBox8.Text = "" Then

            TextBox5.Focus()
            TextBox5.Text = TextBox5.Text & "√"

            TextBox5.Select(TextBox5.Text.Length, 0)
            Label15.Width = 180 - TextBox5.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 580 + TextBox5.Text.Length * 29
            Label15.BringToFront()
        Else
            TextBox8.Focus()
            TextBox8.Text = TextBox8.Text & "√"

            TextBox8.Select(TextBox8.Text.Length, 0)
            Label16.Width = 180 - TextBox8.Text.Length * 29
            Label16.Height = 4
            Label16.Top = 137
            Label16.Left = TextBox8.Left + TextBox8.Text.Length * 29
            Label16.BringToFront()
        End If

    End Sub
    ''' <summary>
    ''' Same digits-and-backspace filter as TextBox6_KeyPress.
    ''' </summary>
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Paints a new prompt panel each time and hands it to PictureBox3, after disposing the
    ''' Graphics and Font it used.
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
    ''' <summary>
    ''' Correct-answer panel shown by kurikaito.
    ''' </summary>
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
    ''' <summary>
    ''' Wrong-answer panel, an ellipse and a rectangle filled with the same yellow.
    ''' </summary>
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
    ''' <summary>
    ''' Panel prompting for the next problem, shown when the explanation is opened.
    ''' </summary>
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
    ''' Copies the current problem image into its grid slot on canvasall: ten rows per column, each
    ''' thumbnail 200x50. Example: monsu = 23 gives row 3 and column ceiling(2.3) = 3, so the
    ''' thumbnail lands at (500, 100).
    ''' </summary>
    Sub monde()
        If kirokuhyouji = True Then
            Form62.Show()
        End If


        ' A remainder of 0 means the tenth row, so problems 10, 20 and 30 fill the bottom row of
        ' their column.
        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)

        ' Snapshot of the displayed problem, so drawing it does not depend on PictureBox1
        ' afterwards.
        Dim mondai As New Bitmap(PictureBox1.Image)

        Dim gg2 As Graphics = Graphics.FromImage(canvasall)


        gg2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' The box's image is first copied into a separate Bitmap and redrawn over canvasall at the
        ' box's size, so existing thumbnails are kept even if a different image was showing.
        If Form62.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As New Bitmap(Form62.PictureBox1.Image)
            gg2.DrawImage(kiroku, 0, 0, Form62.PictureBox1.Width, Form62.PictureBox1.Height)
            kiroku.Dispose()
        End If
        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose()
        mondai.Dispose()

        Form62.PictureBox1.Image = canvasall
    End Sub
    ''' <summary>
    ''' Same recording as monde but run after marking, so it replaces the slot's picture with the
    ''' marked one. It then advances monsu, which is why Button1 only advances it for problems left
    ''' unmarked.
    ''' </summary>
    Sub reportmondai()
        If kirokuhyouji = True Then
            Form62.Show()
        End If


        monsuy = monsu Mod 10
        If monsuy = 0 Then
            monsuy = 10
        End If
        monsux = Math.Ceiling(monsu / 10)

        Dim mondai As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(canvasall)


        gg2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        If Form62.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As New Bitmap(Form62.PictureBox1.Image)
            gg2.DrawImage(kiroku, 0, 0, Form62.PictureBox1.Width, Form62.PictureBox1.Height)
            kiroku.Dispose()
        End If
        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose()
        mondai.Dispose()

        Form62.PictureBox1.Image = canvasall

        monsu = monsu + 1

    End Sub
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        kurikaito()

    End Sub

    ''' <summary>
    ''' Opens the explanation instead of marking: Button2 is hidden so no answer can be checked, and
    ''' kaisetu makes the next Button1 click advance monsu itself, because reportmondai will not run
    ''' for this problem.
    ''' </summary>
    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()
        tokikata()

        If PictureBox1.Image Is Nothing Then
            Exit Sub
        Else
            Form63.Show()
            kaisetu = True 'ここでボタン押した時の動作を判定
            Form63.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Marks the answer. It compares the joined text of both boxes with the expected strings,
    ''' updates the counters and the feedback panel, draws the typed answer onto a copy of the
    ''' problem image, and records it.
    ''' </summary>
    Sub kurikaito()
        Button2.Hide()
        Button1.Show()

        Dim kaitoimage As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(kaitoimage)
        Dim penmaru As New Pen(Color.Black, 5)

        If uekai = 3 Then 'プルだうん
            ' An empty first box undoes the button swap and sets han again, then returns before
            ' reportmondai, so the same problem can still be answered and monsu is unchanged.
            If TextBox5.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                gg2.Dispose()
                penmaru.Dispose()
                Exit Sub
            End If

            ' The answer is the concatenation of the two boxes. Example: "14" and "-6√5" join as
            ' "14-6√5", which matches kota1st in the Case 2 example.
            If kota1st = TextBox5.Text & TextBox8.Text Then

                gg2.FillRectangle(Brushes.LightCyan, 575, 0, 600, 130)
                kaitogosei()
                Button1.Focus()
                ' Label8 counts correct answers and Label13 counts wrong ones; both texts must
                ' parse as integers.
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString

            ElseIf kota2st = TextBox5.Text & TextBox8.Text Then

                gg2.FillRectangle(Brushes.LightCyan, 575, 0, 600, 130)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString

            Else

                gg2.FillRectangle(Brushes.Yellow, 575, 0, 600, 130)
                kaitogomati()
                Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString
                ' With CheckBox1 ticked, a wrong answer opens Form63 at once.
                If CheckBox1.Checked = True Then
                    Form63.Show()
                    Form63.Focus()
                End If
            End If
        End If

        ' VB's / gives a Double, so the percentage can show decimals. Example: 2 correct of 3
        ' shown prints 66.666… .
        Label10.Text = ((Integer.Parse(Label8.Text) * 100) / Integer.Parse(Label6.Text)).ToString

        Dim sur, surf, surf2 As Integer
        Dim sbstr, sbstr2 As String


        Dim t2 As Integer
        ' IndexOf returns the first √ only, or −1 when there is none; the layout below treats each
        ' box as at most one √ followed by its radicand.
        t2 = TextBox5.Text.IndexOf("√")
        Dim t3 As Integer
        t3 = TextBox8.Text.IndexOf("√")
        '2つあった時早速破綻する。

        surf2 = t2 * 30 + 615 - 5

        If uekai = 3 Then 'プルだうん
            ' With no √ in the first box, it is drawn whole at x = 575 and the second term starts
            ' 29 pixels per character later.
            If t2 = -1 Then
                gg2.DrawString(TextBox5.Text, fnt, Brushes.Black, 575, 40)
                surf = TextBox5.Text.Length * 29 + 575

                If t3 = -1 Then
                    gg2.DrawString(TextBox8.Text, fnt, Brushes.Black, surf, 40)
                Else
                    ' The second box is split after its √: the prefix is drawn as text and the
                    ' remainder is the radicand under an overbar 29 × length + 15 pixels long.
                    ' Example: TextBox5 "14" and TextBox8 "-6√5" give surf = 633 and, with sur
                    ' still 0, surf2 = 725, so the bar runs from 725 to 769.
                    sbstr = TextBox8.Text.Substring(0, t3 + 1)
                    sbstr2 = TextBox8.Text.Substring(t3 + 1)
                    surf2 = sur + sbstr.Length * 29 + surf + 5
                    sur = sbstr2.Length * 29 + 15
                    gg2.DrawString(sbstr, fnt, Brushes.Black, surf, 40)
                    gg2.DrawLine(rutopen, surf2, 45, surf2 + sur, 45)
                    If sbstr.Length > 2 Then
                        gg2.DrawString(sbstr2, fnt, Brushes.Black, surf + sbstr.Length * 29, 40)
                    Else
                        gg2.DrawString(sbstr2, fnt, Brushes.Black, surf + sbstr.Length * 29, 40)
                    End If
                End If
            Else


                ' With a √ in the first box, its prefix is drawn at 575 and its radicand at surf2
                ' under its own overbar, and the second term is pushed 20 pixels further right to
                ' clear it.
                sbstr = TextBox5.Text.Substring(0, t2 + 1)
                sbstr2 = TextBox5.Text.Substring(t2 + 1)

                sur = sbstr2.Length * 29 + 15
                gg2.DrawString(sbstr, fnt, Brushes.Black, 575, 40)
                gg2.DrawLine(rutopen, surf2, 45, surf2 + sur, 45)
                gg2.DrawString(sbstr2, fnt, Brushes.Black, surf2, 40)

                surf = TextBox5.Text.Length * 29 + 575 + 20

                If t3 = -1 Then
                    gg2.DrawString(TextBox8.Text, fnt, Brushes.Black, surf, 40)
                Else
                    sbstr = TextBox8.Text.Substring(0, t3 + 1)
                    sbstr2 = TextBox8.Text.Substring(t3 + 1)

                    ' The second overbar is placed from the end of the first one plus the second
                    ' prefix's width, rather than from surf.
                    surf2 = surf2 + sur + sbstr.Length * 29 + 2

                    sur = sbstr2.Length * 29 + 15

                    gg2.DrawString(sbstr, fnt, Brushes.Black, surf, 40)
                    gg2.DrawLine(rutopen, surf2, 45, surf2 + sur, 45)
                    If sbstr.Length > 2 Then
                        gg2.DrawString(sbstr2, fnt, Brushes.Black, surf + sbstr.Length * 29, 40)
                    Else
                        gg2.DrawString(sbstr2, fnt, Brushes.Black, surf + sbstr.Length * 29, 40)
                    End If
                End If
            End If

        End If
        ' kaitohan = True tells the next Button1 click that reportmondai has already advanced
        ' monsu, and han = False keeps Enter from marking it again.
        gg2.Dispose()
        penmaru.Dispose()
        ' The marked copy becomes the displayed image, so the snapshot reportmondai takes includes
        ' the typed answer.
        PictureBox1.Image = kaitoimage
        PictureBox1.BringToFront()
        kaitohan = True
        han = False
        reportmondai()
    End Sub

    ''' <summary>
    ''' Closing the drill also closes Form62 and Form63.
    ''' </summary>
    Private Sub form61_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Form62.Close()
        Form63.Close()

    End Sub

    ''' <summary>
    ''' Shows an information box of input help text.
    ''' </summary>
    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        MessageBox.Show("カーソルがTextBox内にあるとき" & vbLf & vbLf & "　分数と整数の切替えは，「/」でも切替えができます。" & vbLf & vbLf & "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" & vbLf & vbLf & "　分数の符号の切替えは，「+-」でもできます。",
                "入力説明",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Enter on Button1 marks only while han is set, so after a marking a further Enter does
    ''' nothing here.
    ''' </summary>
    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown

        If e.KeyCode = Keys.Enter And han Then
            kurikaito()
        End If
    End Sub
    ''' <summary>
    ''' Returns how many characters removing every ssc takes away, which equals the number of
    ''' occurrences only for a one-character ssc. An empty ssc makes String.Replace throw.
    ''' </summary>
    Function countchar(ss As String, ssc As String) As Integer
        Dim ss2 As String
        ss2 = ss.Replace(ssc, "")
        Return ss.Length - ss2.Length

    End Function


    ''' <summary>
    ''' Estimates a pixel width for a string: operators weigh 31, hyphens and parentheses 18,
    ''' half-width spaces 15, full-width spaces 40, everything else 30, plus 7. Example: "2×(3-1)"
    ''' has one operator, three narrow marks and three other characters: 90 + 31 + 54 + 7 = 182.
    ''' </summary>
    Function dotsu(sss As String) As Integer
        Dim kakek, waroki, tasub, keisu, hugor, kakkoa, kakkob, hugosu, hankk, zenkk, mozi As Integer

        kakek = countchar(sss, "×")
        waroki = countchar(sss, "÷")
        tasub = countchar(sss, "＋")

        hugor = countchar(sss, "-")
        kakkoa = countchar(sss, "(")
        kakkob = countchar(sss, ")")

        hankk = countchar(sss, " ")
        zenkk = countchar(sss, "　")

        keisu = kakek + waroki + tasub

        hugosu = hugor + kakkoa + kakkob

        mozi = sss.Length - keisu - hugosu - hankk - zenkk

        Return mozi * 30 + keisu * 31 + hugosu * 18 + hankk * 15 + zenkk * 40 + 7
    End Function
    ''' <summary>
    ''' Draws √(sn)² into mgaa, writing a negative value as "(-sn)" with a hosei shift that moves
    ''' the exponent and overbar end; it returns 0 for an empty sn. Example: sn "3" with fugo −1
    ''' gives "(-3)", the exponent at x = 134, the bar to 162, and a return of 153.
    ''' </summary>
    Function rutonaka2(itix As Integer, itiy As Integer, fugo As Integer, sn As String) As Integer
        Dim itisenx As Integer

        Dim fugosn As String
        Dim hosei As Integer

        If sn = "" Then
            Return 0
        End If

        If fugo = -1 Then
            fugosn = "(-" & sn & ")"
            hosei = -4
        Else
            fugosn = sn
            hosei = 14
        End If

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)

        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(fugosn, fnbig, Brushes.Black, 38, 0)
        g.DrawString("2", fnsisu, Brushes.Black, 27 * fugosn.Length + 38 - 8 + hosei, 6)
        g.DrawLine(rutopen, 38, 5, 27 * fugosn.Length + 20 + 38 + hosei, 5)

        ggb.DrawImage(mgaa, itix, itiy)
        itisenx = 38 + 27 * fugosn.Length + 11 + hosei

        Return itisenx
    End Function

    ''' <summary>
    ''' Draws √ssn with an optional exponent sisu and an optional "×nsn" inside the same overbar,
    ''' with sib as the horizontal correction. An empty nsn sets sib to −10, replacing any exponent
    ''' offset. Example: ssn "5", nsn "2", sisu 1 returns 38 + 54 + 34 + 27 = 153.
    ''' </summary>
    Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        Dim itisenx As Integer
        Dim nakamoji As String
        Dim sib As Integer 'しいえーは右上のーずまいしの分 ，゛いびーはななめおかっこ×

        If ssn = "" Then
            Return 0
        End If

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)


        g.DrawString("√", fnbig, Brushes.Black, 0, 0)

        g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)


        If sisu > 1 Then
            sib = 21

            ' The Integer sisu is passed where DrawString expects text, which relies on VB's
            ' implicit conversion.
            g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6)
        Else
            sib = 0
        End If

        If nsn = "" Then
            nakamoji = ""
            sib = -10
        Else
            nakamoji = "×" & nsn
        End If
        g.DrawString(nakamoji, fnbig, Brushes.Black, 27 * ssn.Length + 38 + sib, 0)
        g.DrawLine(rutopen, 38, 5, 27 * nakamoji.Length + 82 + sib + 27 * ssn.Length, 5)

        ggb.DrawImage(mgaa, itix, itiy)
        itisenx = 38 + 27 * nakamoji.Length + 34 + sib + 27 * ssn.Length


        Return itisenx
    End Function
    ''' <summary>
    ''' Draws √(nsn×ssn) as one string under a single overbar. A sisu above 1 adds a literal "2"
    ''' exponent rather than sisu's value. Example: "2" and "3" with sisu 1 give "2×3" and a return
    ''' of 38 + 81 + 38 = 157.
    ''' </summary>
    Function rutosoto2(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        Dim itisenx As Integer

        If nsn = "" Or ssn = "" Then
            Return 0
        End If
        Dim sbc As String
        Dim sib As Integer 'しいえーは右上のーずまいしの分 ，゛いびーはななめおかっこ×
        sbc = nsn + "×" + ssn
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sbc, fnbig, Brushes.Black, 38, 0)
        If sisu > 1 Then
            sib = 7
            g.DrawString("2", fnsisu, Brushes.Black, 27 * sbc.Length + 20 + 38 + 7 + sib, 6)
        Else
            sib = 0

        End If
        g.DrawLine(rutopen, 38, 5, 27 * sbc.Length + 20 + 38 + 18 + 10 + sib, 5)


        ggb.DrawImage(mgaa, itix, itiy)
        itisenx = 38 + 27 * sbc.Length + 10 + 18 + 10 + sib


        Return itisenx
    End Function
    ''' <summary>
    ''' Basic radical: draws √sn into mgaa, stamps it at (itix, itiy) and returns its width from
    ''' itix, or 0 with nothing drawn for an empty sn. Callers add that width to their own x.
    ''' Example: sn "10" returns 38 + 54 + 10 = 102, with the overbar ending at 112.
    ''' </summary>
    Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        Dim itisenx As Integer

        If sn = "" Then
            Return 0
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)

        ggb.DrawImage(mgaa, itix, itiy)
        itisenx = 38 + 27 * sn.Length + 10

        Return itisenx
    End Function

    ''' <summary>
    ''' Draws (√sn) or (−√sn) with an optional exponent after the closing parenthesis. fugob shifts
    ''' everything 30 pixels to make room for the minus. Example: sn "7", fugoa −1, sisu 2 returns
    ''' 38 + 27 + 65 + 30 = 160.
    ''' </summary>
    Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        Dim itisenx As Integer
        Dim fugob As Integer

        If sn = "" Then

            Return 0
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        If fugoa = -1 Then
            g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
            fugob = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            fugob = 0
        End If

        g.DrawString(sn, fnbig, Brushes.Black, 53 + fugob, 0)
        g.DrawLine(rutopen, 58 + fugob, 5, 27 * sn.Length + 73 + fugob, 5)
        g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + fugob, 0)
        If sisu > 1 Then
            g.DrawString(CStr(sisu), fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + fugob, 0)
            itisenx = 38 + 27 * sn.Length + 65 + fugob
        Else
            itisenx = 38 + 27 * sn.Length + 45 + fugob
        End If

        ggb.DrawImage(mgaa, itix, itiy)

        Return itisenx

    End Function

    ''' <summary>
    ''' Only digits and backspace can be typed here; the leading sign and √ arrive through code
    ''' setting Text, which this filter does not see.
    ''' </summary>
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8.KeyPress
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
            Exit Sub
        End If


    End Sub
    ''' <summary>
    ''' Digits, backspace and a minus can be typed; a negative answer starts with it. √ reaches the
    ''' box only by code setting Text, which this filter does not see.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "-"c Then
            e.Handled = True
            Exit Sub
        End If


    End Sub
    ''' <summary>
    ''' han is set for each new problem and cleared once it is marked, by Enter or the button, so a
    ''' second Enter only moves focus to Button1 and cannot mark twice. An empty answer sets it again.
    ''' </summary>
    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown

        If e.KeyCode = Keys.Enter Then
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            kurikaito()
        End If

        ' KeyDown runs before KeyPress, so R appends √ here and TextBox5_KeyPress then swallows
        ' the letter itself.
        If e.KeyCode = Keys.R Then

            TextBox5.Text = TextBox5.Text & "√"

            TextBox5.Select(TextBox5.Text.Length, 0)
            Label15.Width = 180 - TextBox5.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 137
            ' The overbar runs from just after the caret to the box's edge at 29 pixels per
            ' character, starting from x = 575.
            Label15.Left = 575 + TextBox5.Text.Length * 29
            Label15.BringToFront()
        End If
        ' The keypad plus or minus starts the second term in TextBox8 with that sign, but only
        ' once the first box holds something.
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
    ''' Enter marks under the same one-shot han rule as TextBox5, and then moves TextBox8 and its
    ''' overbar back to x = 730.
    ''' </summary>
    Private Sub TextBox8_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox8.KeyDown

        If e.KeyCode = Keys.Enter Then
            If han = False Then
                Button1.Focus()
                Exit Sub
            End If
            han = False
            kurikaito()
            TextBox8.Left = 730
            Label16.Left = 730

        End If

        ' Same √ insertion as in TextBox5, with the overbar placed relative to TextBox8's current
        ' left edge.
        If e.KeyCode = Keys.R Then

            TextBox8.Text = TextBox8.Text & "√"

            TextBox8.Select(TextBox8.Text.Length, 0)
            Label16.Width = 180 - TextBox8.Text.Length * 29
            Label16.Height = 4
            Label16.Top = 137
            Label16.Left = TextBox8.Left + TextBox8.Text.Length * 29
            Label16.BringToFront()
        End If


    End Sub

    ''' <summary>
    ''' Collapses the overbar when no √ is left, and strips a trailing "-" or "+" whenever the text
    ''' is longer than one character, so a sign survives only as the whole text. Example: "12-"
    ''' becomes "12", while "-" alone stays.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        If TextBox5.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
        End If
        Dim a As String = TextBox5.Text
        If TextBox5.Text <> "-" Or TextBox5.Text = "" Then
            If TextBox5.Text.Length > 1 Then
                If a.Substring(a.Length - 1, 1) = "-" Then
                    TextBox5.Text = a.Remove(a.Length - 1, 1)
                End If
            End If
        End If
        If TextBox5.Text <> "+" Or TextBox5.Text = "" Then
            If TextBox5.Text.Length > 1 Then
                If a.Substring(a.Length - 1, 1) = "+" Then
                    TextBox5.Text = a.Remove(a.Length - 1, 1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Emptying TextBox8, for example by deleting its sign or by Button1 clearing it, returns focus
    ''' to the end of TextBox5.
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
    ''' On leaving TextBox5, TextBox8 is moved just past its text at 35 pixels per character, plus
    ''' 20 when a √ is present, and the overbar is redrawn from after the first √. Example: "2√3"
    ''' gives an overbar of width 122 at left 633 and TextBox8 at x = 700.
    ''' </summary>
    Private Sub TextBox5_LostFocus(sender As Object, e As EventArgs) Handles TextBox5.LostFocus
        If TextBox5.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
            TextBox8.Left = TextBox5.Text.Length * 35 + 575
        Else
            Label15.Width = 180 - (TextBox5.Text.IndexOf("√") + 1) * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 575 + (TextBox5.Text.IndexOf("√") + 1) * 29
            TextBox8.Left = TextBox5.Text.Length * 35 + 575 + 20
        End If
    End Sub

End Class
