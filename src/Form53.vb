Public Class Form53
    ''' <summary>
    ''' Final picture shown in PictureBox1. It is never cleared in this code, so each click draws
    ''' its rows over whatever an earlier click left.
    ''' </summary>
    Public canvas As New Bitmap(520, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Staging bitmap for one row. Every row follows the same steps: whiten its top 160 pixels,
    ''' draw the pieces left to right, then copy the whole bitmap scaled into canvas. The next row
    ''' must not be started until that copy is done.
    ''' </summary>
    Dim rutovas As New Bitmap(520, 400)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    ''' <summary>
    ''' Scratch bitmap for one line of formula: a radical, its content and its overline. The
    ''' ruto-style helpers wipe it white before each use and then stamp it into rutovas.
    ''' </summary>
    Dim mgaa As New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Scratch bitmap twice as tall as mgaa. The fraction helpers use it for a top line, a bar near
    ''' y=53 and a bottom line, and wipe it at the start of each call.
    ''' </summary>
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    ''' <summary>
    ''' Holds a scaled copy of Form51's picture, shown in PictureBox2.
    ''' </summary>
    Private img13 As New Bitmap(214, 57)
    Private g13 As Graphics = Graphics.FromImage(img13)
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    ''' <summary>
    ''' The 4-pixel pen used for every radical overline and fraction bar.
    ''' </summary>
    Dim rutopen As New Pen(Color.Black, 4)

    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 20)
    Dim fnt3 As New Font("ＭＳ Ｐゴシック", 18)
    Dim sosu(26) As Integer
    Dim rnd As New Random
    Dim fatai As Integer


    Private Sub form53_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Bitmap(Image) makes a new bitmap, so disposing rbm two lines down leaves Form51's own
        ' image alone.
        Dim rbm As New Bitmap(Form51.PictureBox1.Image)
        g13.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        ' The target size of 300×60 is larger than img13 (214×57), so only the part that falls
        ' inside img13 is kept.
        g13.DrawImage(rbm, 0, 0, 300, 60)
        rbm.Dispose()
        PictureBox2.Image = img13
        Label1.Text = ""
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        Label5.Text = ""
    End Sub

    ''' <summary>
    ''' Reads every operand from Form51 and draws up to three rows of working into canvas. The rows
    ''' sit at y=15, 70 and 125, or at y=0 first for pattern 4. Labels 1 and 2 show the "=" signs
    ''' between the rows.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' fa1, fa2 and ba1 to ba3 are integers used in the computed results. f1, f2 and b1 to b3
        ' are the strings that are drawn, and fu2 is the operator text drawn between terms.
        Dim fa1 As Integer = Form51.fa1
        Dim ba1 As Integer
        Dim ba2 As Integer
        Dim ba3 As Integer
        Dim fa2 As Integer = Form51.fa2
        ba1 = Form51.ba1
        ba2 = Form51.ba2
        ba3 = Form51.ba3
        Dim fugougoukei As Integer
        Dim fugogoukei2 As Integer = Form51.fugo2
        Dim f1 As String = Form51.f1
        Dim f2 As String = Form51.f2
        Dim b1 As String = Form51.b1
        Dim b2 As String = Form51.b2
        Dim b3 As String = Form51.b3
        Dim fu2 As String = Form51.fu2

        Dim myou As Integer

        ' monpattern picks one of four layouts. Any other value draws nothing, but canvas is still
        ' assigned to PictureBox1 at the end.
        Select Case Form51.monpattern
            Case 1
                ' This fill is 600 wide, which is wider than rutovas (520), so it clears the full
                ' width of its top 160 pixels.
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ' The first row draws f1 under a radical with a superscript 2, followed by "×f2"
                ' under the same overline. The returned width places fu2 10 pixels after it and
                ' the next radical 50 pixels after it.
                myou = rutosoto(0, 0, f2, f1, 2)
                ggb.DrawString(fu2, fnbig, Brushes.Black, myou + 10, 0)
                ' Here sisu is 1, so no exponent is drawn and the radical reads f1 then "×b2".
                rutosoto(myou + 50, 0, b2, f1, 1)
                ' The 520×400 rutovas is shrunk to 350×250, so its 160-pixel white band becomes
                ' 100 pixels on canvas. A row copied 55 pixels lower covers the lower part of this
                ' band, which is why rows are copied top to bottom.
                gg.DrawImage(rutovas, 0, 15, 350, 250)
                Label1.Text = "="
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ggb.DrawString(f1, fnbig, Brushes.Black, 0, 0)
                ' The coefficient's width is estimated as 27 pixels per character plus a 5-pixel
                ' gap; the radical begins at that point. The same rule places coefficients
                ' throughout this method.
                myou = f1.Length * 27 + 5
                Dim myou2 As Integer = ruto(myou, 0, f2)
                ggb.DrawString(fu2, fnbig, Brushes.Black, myou + myou2 + 10, 0)
                ' The second radical shows the product fa1*ba2 worked out as an integer, not the
                ' text of the operands.
                ruto(myou + myou2 + 50, 0, (fa1 * ba2).ToString)
                gg.DrawImage(rutovas, 0, 70, 350, 250)

            Case 2
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ggb.DrawString(f2, fnbig, Brushes.Black, 0, 0)
                myou = f2.Length * 27 + 5
                Dim myou2 As Integer = ruto(myou, 0, f1)
                ggb.DrawString(fu2, fnbig, Brushes.Black, myou + myou2, 0)
                ' rutokakko draws "(√f1)" with a superscript 2 and returns its width. For a
                ' one-character f1 that width is 38+27+65 = 130, and "×b2" is drawn 20 pixels
                ' before that right edge.
                Dim myou3 As Integer = rutokakko(myou + myou2 + 30, 0, 1, f1, 2)
                ggb.DrawString("×" + b2, fnbig, Brushes.Black, myou + myou2 + myou3 + 20, 0)
                gg.DrawImage(rutovas, 0, 15, 350, 250)
                Label1.Text = "="
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ggb.DrawString(f2, fnbig, Brushes.Black, 0, 0)
                myou = f2.Length * 27 + 5
                myou2 = ruto(myou, 0, f1)
                ' fu2 and the integer fa1*ba2 are joined and drawn as one string, with no radical
                ' around the number.
                ggb.DrawString(fu2 + (fa1 * ba2).ToString, fnbig, Brushes.Black, myou + myou2, 0)
                gg.DrawImage(rutovas, 0, 70, 350, 250)

            Case 3
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ' The opening "(" takes room before f1, so the radical starts at f1.Length*27+25
                ' rather than +5.
                ggb.DrawString("(" + f1, fnbig, Brushes.Black, 0, 0)
                myou = f1.Length * 27 + 25
                Dim myou2 As Integer = ruto(myou, 0, b1)
                ggb.DrawString(fu2 + f2, fnbig, Brushes.Black, myou + myou2, 0)
                ' myou2 now changes meaning from a width to an x position: the start of the second
                ' radical after fu2 and f2.
                myou2 = myou + myou2 + f2.Length * 27 + 35
                Dim myou3 As Integer = ruto(myou2, 0, b2) + myou2 + 5
                ' myou3 is where the closing ")×" goes. The radical √b3 begins 70 pixels to its
                ' right.
                ggb.DrawString(")×", fnbig, Brushes.Black, myou3, 0)
                Dim myou4 As Integer = myou3 + 70
                ruto(myou4, 0, b3)
                gg.DrawImage(rutovas, 0, 15, 350, 250)

                ' When ba1 equals ba2 the two radicals are alike, so the coefficients fa1 and
                ' fugo2*fa2 are added into one. Example: fa1=3, fugo2=-1, fa2=1 gives 2.
                If ba1 = ba2 Then
                    fugougoukei = fa1 + fugogoukei2 * fa2
                    Label1.Text = "="
                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    ggb.DrawString(fugougoukei.ToString, fnbig, Brushes.Black, 0, 0)
                    myou = fugougoukei.ToString.Length * 27 + 10
                    myou2 = ruto(myou, 0, b1) + myou
                    ggb.DrawString("×", fnbig, Brushes.Black, myou2, 0)
                    ' The second row reads: combined coefficient, √b1, "×", √b3.
                    ruto(myou2 + 55, 0, b3)
                    gg.DrawImage(rutovas, 0, 70, 350, 250)

                    ' When ba2 also equals ba3, the third row is just the integer fugougoukei*ba2,
                    ' with no radical.
                    If ba2 = ba3 Then
                        Label2.Text = "="
                        ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                        ggb.DrawString((fugougoukei * ba2).ToString, fnbig, Brushes.Black, 0, 0)
                        gg.DrawImage(rutovas, 0, 125, 350, 250)

                    Else

                        ' The coefficient is written specially for 1 (omitted), -1 (a bare "-")
                        ' and 0 (the row is just "0"). Any other value is written as digits in
                        ' front of √(ba2*ba3).
                        Select Case fugougoukei
                            Case = 1
                                Label2.Text = "="
                                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                                ruto(0, 0, (ba2 * ba3).ToString)
                                gg.DrawImage(rutovas, 0, 125, 350, 250)

                            ' The radical starts 30 pixels right to leave room for the lone minus
                            ' sign.
                            Case Is = -1
                                Label2.Text = "="
                                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                                ggb.DrawString("-", fnbig, Brushes.Black, 0, 0)
                                ruto(30, 0, (ba2 * ba3).ToString)
                                gg.DrawImage(rutovas, 0, 125, 350, 250)
                            Case Is = 0
                                Label2.Text = "="
                                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                                ggb.DrawString("0", fnbig, Brushes.Black, 0, 0)
                                gg.DrawImage(rutovas, 0, 125, 350, 250)

                            Case Else
                                Label2.Text = "="
                                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                                ggb.DrawString(fugougoukei.ToString, fnbig, Brushes.Black, 0, 0)
                                ' Example: fugougoukei=3, ba2=2, ba3=5 puts "3" at x=0 and draws
                                ' √10 from x = 1*27+10 = 37.
                                myou = fugougoukei.ToString.Length * 27 + 10
                                ruto(myou, 0, (ba2 * ba3).ToString)
                                gg.DrawImage(rutovas, 0, 125, 350, 250)
                        End Select

                    End If
                Else
                    ' When ba1 and ba2 differ, nothing is combined. The second row multiplies each
                    ' term by √b3: f1√b1×√b3, then fu2, then f2√b2×√b3.
                    Label1.Text = "="
                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    ggb.DrawString(f1, fnbig, Brushes.Black, 0, 0)
                    myou = f1.Length * 27 + 5
                    ' The -5 pulls the "×" slightly back toward the radical it follows.
                    myou2 = ruto(myou, 0, b1) + myou - 5
                    ggb.DrawString("×", fnbig, Brushes.Black, myou2, 0)
                    myou3 = ruto(myou2 + 50, 0, b3) + myou2 + 50
                    ggb.DrawString(fu2 + f2, fnbig, Brushes.Black, myou3, 0)
                    ' This adds up the start of f2, f2's width plus 35 for the radical's start,
                    ' and the radical's returned width. It subtracts 5 from that total so the "×"
                    ' sits tight after the radical.
                    myou4 = ruto(myou3 + f2.Length * 27 + 35, 0, b2) + myou3 + f2.Length * 27 + 30
                    ggb.DrawString("×", fnbig, Brushes.Black, myou4, 0)
                    ruto(myou4 + 50, 0, b3)
                    gg.DrawImage(rutovas, 0, 70, 350, 250)

                    Label2.Text = "="
                    ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                    Dim pat As Integer
                    ' Inside this branch ba1≠ba2, so ba1=ba3 and ba2=ba3 cannot both be true. At
                    ' most one assignment runs, and pat stays 0 when neither does.
                    If ba1 = ba3 Then pat = 1
                    If ba2 = ba3 Then pat = 2
                    ' Case 1 means the first term's radicals multiply to the integer fa1*ba3. Case
                    ' 2 means the second term's multiply to fa2*ba3. Otherwise both terms keep a
                    ' radical of the product.
                    Select Case pat
                        Case 1
                            ggb.DrawString((fa1 * ba3).ToString, fnbig, Brushes.Black, 0, 0)
                            ' The number's width is its digit count times 27, plus 15, which marks
                            ' where fu2 and f2 begin.
                            myou = (fa1 * ba3).ToString.Length * 27 + 15
                            ggb.DrawString(fu2 + f2, fnbig, Brushes.Black, myou, 0)
                            myou2 = f2.Length * 27 + 35 + myou
                            ruto(myou2, 0, (ba2 * ba3).ToString)
                        Case 2
                            ggb.DrawString(f1, fnbig, Brushes.Black, 0, 0)
                            myou = f1.Length * 27 + 5
                            ' ruto returns a width, so myou is added to turn it into the x
                            ' position where fu2 goes.
                            myou2 = ruto(myou, 0, (ba1 * ba3).ToString) + myou
                            ggb.DrawString(fu2, fnbig, Brushes.Black, myou2, 0)
                            ggb.DrawString((fa2 * ba3).ToString, fnbig, Brushes.Black, myou2 + 30, 0)
                        Case Else
                            ggb.DrawString(f1, fnbig, Brushes.Black, 0, 0)
                            myou = f1.Length * 27 + 5
                            myou2 = ruto(myou, 0, (ba1 * ba3).ToString) + myou
                            ggb.DrawString(fu2 + f2, fnbig, Brushes.Black, myou2, 0)
                            ' This places the second radical after f2, using f2's width plus 30,
                            ' plus 7 more.
                            myou = f2.Length * 27 + 30 + myou2 + 7
                            ruto(myou, 0, (ba2 * ba3).ToString)
                    End Select
                    gg.DrawImage(rutovas, 0, 125, 350, 250)
                End If
            ' The first row has two stacked fractions joined by fu2, so it is copied at y=0
            ' instead of 15 to fit their greater height.
            Case 4
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ' The top shows √(fa1²·ba1) over √b1. The +10 leaves a gap before fu2.
                myou = rutobun2(0, 0, (fa1 * fa1 * ba1).ToString, b1) + 10
                ' fu2 is drawn at y=30 so it sits level with the fraction bar, not with the top
                ' line.
                ggb.DrawString(fu2, fnbig, Brushes.Black, myou, 30)
                myou = myou + 40
                rutobun2(myou, 0, (fa2 * fa2 * ba1 * ba2).ToString, b1)
                ' In the second row, √(fa1²) and √(fa2²·ba2) are passed as computed integers.
                gg.DrawImage(rutovas, 0, 0, 350, 250)
                Label1.Text = "="
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                myou = ruto(0, 0, (fa1 * fa1).ToString) + 10
                ggb.DrawString(fu2, fnbig, Brushes.Black, myou, 0)
                myou = myou + 40
                ruto(myou, 0, (fa2 * fa2 * ba2).ToString)
                gg.DrawImage(rutovas, 0, 70, 350, 250)
                Label2.Text = "="
                ggb.FillRectangle(Brushes.White, 0, 0, 600, 160)
                ggb.DrawString(f1 + fu2 + f2, fnbig, Brushes.Black, 0, 0)
                ' This uses a fixed 35 pixels for fu2 plus the gap before √b2, with no measurement
                ' of fu2's own length.
                myou = f1.Length * 27 + f2.Length * 27 + 35
                ruto(myou, 0, b2)
                gg.DrawImage(rutovas, 0, 125, 350, 250)
        End Select
        ' The same canvas bitmap is assigned each time, so the picture box shows everything drawn
        ' so far.
        PictureBox1.Image = canvas

    End Sub

    ''' <summary>
    ''' Draws a coefficient musn and √usn, with mssn under a fraction bar. The result is stamped
    ''' into rutovas and the width used is returned. A musn of "1" is not drawn. An mssn of "1"
    ''' leaves out the bar and the bottom line, and moves the single line down 25 pixels.
    ''' </summary>
    Public Function rutobun4(itix As Integer, itiy As Integer, musn As String, mssn As String, usn As String) As Integer
        If musn = "1" Then
            musn = ""
        End If
        Dim migihaba As Integer
        If mssn = "1" Then
            migihaba = 25
        End If
        ' This check comes after musn has been cleared, so an empty usn returns 0 and the caller's
        ' next x offset is unchanged.
        If usn = "" Then
            Return 0
        End If
        Dim zenbu As String = usn + musn
        ' This centres the bottom line under the top one, and the Double result is rounded when
        ' stored as an Integer. Example: usn "3", musn "2", mssn "5" gives |1+1+1-1|*27/2+10 = 37.
        ' A half such as 40.5 rounds to even, giving 40.
        Dim naka As Integer = Math.Abs(usn.Length + musn.Length + 1 - mssn.Length) * 27 / 2 + 10
        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
        gb.DrawString("√", fnbig, Brushes.Black, musn.Length * 27, 0)
        gb.DrawString(usn, fnbig, Brushes.Black, musn.Length * 27 + 38, 1)
        gb.DrawLine(rutopen, 38 + musn.Length * 27, 5, 27 * usn.Length + 20 + 38 + musn.Length * 27, 5)
        ' The empty Then branch is what leaves out the bottom line when the denominator is "1".
        If mssn = "1" Then
        Else
            gb.DrawString(mssn, fnbig, Brushes.Black, naka, 55)
            gb.DrawLine(rutopen, 5, 53, 27 * zenbu.Length + 20 + 38 + 2, 53)
        End If
        ggb.DrawImage(mgbb, itix, itiy + migihaba)
        ' The width is 38 for the radical sign, plus 27 per character of usn and musn, plus 15 of
        ' spacing.
        rutobun4 = 38 + 27 * zenbu.Length + 15

    End Function


    ''' <summary>
    ''' It draws into its own bitmap mg, so mgaa is not touched here. It does overwrite the top of
    ''' rutovas, so it must not run between drawing a row and copying that row into canvas.
    ''' </summary>
    Public Sub jyouhou()
        ' mg is local and is disposed at the end. gg2 is disposed before mg because it draws into
        ' it.
        Dim mg As New Bitmap(200, 100)
        Dim gg2 As Graphics = Graphics.FromImage(mg)
        ggb.FillRectangle(Brushes.White, 0, 0, 150, 100)
        ' This builds "√a × √b = √ab" left to right in rutovas. Each x position is the previous
        ' returned width plus a fixed gap.
        Dim myou As Integer = ruto(0, 0, "a")
        ggb.DrawString("×", fnbig, Brushes.Black, myou, 0)
        Dim myou2 As Integer = ruto(myou + 50, 0, "b")
        ' √b ends at myou+50+myou2, so "=" starts 30 pixels after it and √ab starts 40 pixels
        ' after that.
        ggb.DrawString("=", fnbig, Brushes.Black, myou + myou2 + 80, 0)
        ruto(myou + myou2 + 120, 0, "ab")
        ' The 520×400 rutovas is squeezed into 150×220 at (5,5) inside the 200×100 mg, so only its
        ' upper part lands inside mg.
        gg2.DrawImage(rutovas, 5, 5, 150, 220)
        gg2.FillRectangle(Brushes.Blue, 135, 0, 140, 60)
        ' This clears a wider area (450) than the first fill (150), leaving the top of rutovas
        ' white for whichever row is drawn next.
        ggb.FillRectangle(Brushes.White, 0, 0, 450, 100)
        gg2.Dispose()
        mg.Dispose()

    End Sub
    ''' <summary>
    ''' Counts how often ssc occurs in ss by measuring how much shorter the string gets when ssc is
    ''' removed. With a one-character ssc, the length difference is exactly the count.
    ''' String.Replace throws if ssc is empty.
    ''' </summary>
    Public Function countchar(ss As String, ssc As String) As Integer
        Dim ss2 As String = ss.Replace(ssc, "")
        countchar = ss.Length - ss2.Length

    End Function
    ''' <summary>
    ''' Estimates the pixel width of sss. Each × ÷ ＋ counts 31, each - ( ) counts 18, a half-width
    ''' space 15, a full-width space 40, and every other character 30, plus 7. Example: "2×3" gives
    ''' 2*30+31+7 = 98.
    ''' </summary>
    Public Function dotsu(sss As String) As Integer
        Dim kakek As Integer = countchar(sss, "×")
        Dim waroki As Integer = countchar(sss, "÷")
        ' Only the full-width plus sign is counted here. An ASCII "+" falls into the 30-pixel
        ' group.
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
    ''' Draws √ of sn with a superscript "2" into mgaa and stamps it at (itix,itiy). Only fugo = -1
    ''' is treated specially: the content is wrapped as "(-sn)". The return value is the width used.
    ''' </summary>
    Public Function rutonaka2(itix As Integer, itiy As Integer, fugo As Integer, sn As String) As Integer
        If sn = "" Then
            rutonaka2 = 0
            Exit Function
        End If

        ' fugo is reused as a pixel nudge: -4 for the bracketed form and 14 otherwise. It shifts
        ' the exponent, the end of the overline and the returned width. Example: sn "5" gives
        ' 38+27+11+14 = 90, while sn "(-5)" gives 38+108+11-4 = 153.
        If fugo = -1 Then
            sn = "(-" + sn + ")"
            fugo = -4
        Else
            fugo = 14
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawString("2", fnsisu, Brushes.Black, 27 * sn.Length + 38 - 8 + fugo, 6)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38 + fugo, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        rutonaka2 = 38 + 27 * sn.Length + 11 + fugo

    End Function

    ''' <summary>
    ''' Draws a fraction with √usn on top and √ssn below, separated by a bar at y=53. Either
    ''' argument being empty draws nothing and returns 0.
    ''' </summary>
    Public Function rutobun2(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        If usn = "" Or ssn = "" Then
            Return 0
        End If
        Dim naka As Integer
        Dim nagasa As String
        ' nagasa holds the longer string and is used only for its length, which sets the bar width
        ' and the return value. When the two are the same length, ssn is picked.
        If usn.Length > ssn.Length Then
            nagasa = usn
        Else
            nagasa = ssn
        End If
        ' The shorter radical is shifted right by half the length difference. Example: lengths 3
        ' and 1 give 27 pixels. The * 27 / 2 yields a Double that is rounded into the Integer.
        naka = Math.Abs(usn.Length - ssn.Length) * 27 / 2
        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        If usn.Length > ssn.Length Then
            gb.DrawString("√", fnbig, Brushes.Black, 0, 0)
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 1)
            gb.DrawLine(rutopen, 38, 5, 27 * usn.Length + 20 + 38, 5)
            gb.DrawString("√", fnbig, Brushes.Black, naka, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38 + naka, 56)
            gb.DrawLine(rutopen, 38 + naka, 60, 27 * ssn.Length + 20 + 38 + naka, 60)
        Else
            gb.DrawString("√", fnbig, Brushes.Black, naka, 0)
            gb.DrawString(usn, fnbig, Brushes.Black, 38 + naka, 1)
            gb.DrawLine(rutopen, 38 + naka, 5, 27 * usn.Length + 20 + 38 + naka, 5)
            gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
            gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)
        End If
        ' The bar runs from x=5 to 10 pixels beyond the longer overline, so it spans both
        ' radicals.
        gb.DrawLine(rutopen, 5, 53, 27 * nagasa.Length + 20 + 38 + 10, 53)

        ggb.DrawImage(mgbb, itix, itiy)
        ' The returned width is based on the longer line only: 38 + 27 per character + 20.
        rutobun2 = 38 + 27 * nagasa.Length + 20

    End Function

    ''' <summary>
    ''' Draws √ssn with an optional exponent, followed by "×nsn" under the same overline, and
    ''' returns the width used. chi is the horizontal shift that the exponent or the missing
    ''' multiplier makes.
    ''' </summary>
    Public Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        If ssn = "" Then
            Return 0
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)
        Dim chi As Integer
        Dim s As String

        ' Any sisu above 1 is printed as the exponent in the smaller font, and chi = 21 pushes
        ' "×nsn" past it.
        If sisu > 1 Then
            chi = 21
            g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6)
        Else
            chi = 0
        End If
        ' When nsn is empty, chi is set to -10 even if an exponent was just drawn, so the overline
        ' and the width shrink in that case too.
        If nsn = "" Then
            s = ""
            chi = -10
        Else
            s = "×" + nsn
        End If
        g.DrawString(s, fnbig, Brushes.Black, 27 * ssn.Length + 38 + chi, 0)
        g.DrawLine(rutopen, 38, 5, 27 * s.Length + 82 + chi + 27 * ssn.Length, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ' Example: ssn "3", nsn "2", sisu 2 give chi 21 and s "×2", so the width is 38+54+34+21+27
        ' = 174.
        rutosoto = 38 + 27 * s.Length + 34 + chi + 27 * ssn.Length

    End Function
    ''' <summary>
    ''' Draws √(nsn×ssn) as one string, with a "2" exponent when sisu &gt; 1. The exponent is always
    ''' the text "2", whatever sisu's actual value.
    ''' </summary>
    Public Function rutosoto2(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        If nsn = "" Or ssn = "" Then
            Return 0
        End If

        Dim zenbu As String = nsn + "×" + ssn
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(zenbu, fnbig, Brushes.Black, 38, 0)
        Dim chi As Integer
        If sisu > 1 Then
            chi = 7
            g.DrawString("2", fnsisu, Brushes.Black, 27 * zenbu.Length + 20 + 38 + 7 + chi, 6)
        Else
            chi = 0
        End If

        g.DrawLine(rutopen, 38, 5, 27 * zenbu.Length + 20 + 38 + 28 + chi, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ' The constants add up to 38 + 27 per character + 38, plus 7 when an exponent is shown.
        rutosoto2 = 38 + 27 * zenbu.Length + 10 + 18 + 10 + chi
    End Function


    ''' <summary>
    ''' Draws √(sn1×sn2×sn3) as one line, and returns 0 if any of the three is empty. Example: "2",
    ''' "3", "5" make a 5-character string, so the width is 38+135+60 = 233.
    ''' </summary>
    Public Function ruto3(itix As Integer, itiy As Integer, sn1 As String, sn2 As String, sn3 As String) As Integer
        If sn1 = "" Or sn2 = "" Or sn3 = "" Then
            Return 0
        End If
        Dim zenbu As String = sn1 + "×" + sn2 + "×" + sn3
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(zenbu, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * zenbu.Length + 30 + 76, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ruto3 = 38 + 27 * zenbu.Length + 10 + 28 + 22

    End Function
    ''' <summary>
    ''' Basic building block used by most rows: √ with sn under a 4-pixel overline, drawn in mgaa
    ''' and stamped into rutovas at (itix,itiy). It returns 38 for the sign plus 27 per character
    ''' plus 10. Example: "12" returns 102.
    ''' </summary>
    Public Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        If sn = "" Then
            Return 0
        End If

        ' Wiping the whole scratch bitmap first keeps glyphs from an earlier call out of this one.
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)

        ' mgaa is copied at its natural 350×80 size. Its white background therefore covers that
        ' area of rutovas, including anything drawn there earlier.
        ggb.DrawImage(mgaa, itix, itiy)
        ruto = 38 + 27 * sn.Length + 10

    End Function

    ''' <summary>
    ''' Draws "(√sn)" with an optional exponent, and puts a minus inside the bracket when fugoa is
    ''' -1. Any other fugoa draws the positive form. fu is the 30-pixel shift the minus adds to
    ''' everything after it.
    ''' </summary>
    Public Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        If sn = "" Then
            Return 0
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        Dim fu As Integer
        If fugoa = -1 Then
            g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
            fu = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            fu = 0
        End If

        g.DrawString(sn, fnbig, Brushes.Black, 53 + fu, 0)
        g.DrawLine(rutopen, 58 + fu, 5, 27 * sn.Length + 73 + fu, 5)
        ' The ")" goes right after the overline, which ends at 27*sn.Length+73+fu.
        g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + fu, 0)
        Dim myou As Integer
        ' With an exponent the width grows by 20. Example: sn "3", sisu 2, positive form gives
        ' 38+27+65 = 130.
        If sisu > 1 Then
            g.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + fu, 0)
            myou = 38 + 27 * sn.Length + 65 + fu
        Else
            myou = 38 + 27 * sn.Length + 45 + fu
        End If
        ggb.DrawImage(mgaa, itix, itiy)

        rutokakko = myou

    End Function


    ''' <summary>
    ''' Draws one tall radical covering a fraction usn over ssn. It returns 0 only when both strings
    ''' are empty; one empty side still draws.
    ''' </summary>
    Public Function rutobun(itix As Integer, itiy As Integer, usn As String, ssn As String) As Integer
        Dim naka As Integer
        Dim nagasa As String
        If usn.Length > ssn.Length Then
            nagasa = usn
        Else
            nagasa = ssn
        End If
        ' nagasa is read before this check, so both arguments must not be Nothing.
        If ssn = "" And usn = "" Then
            Return 0
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        gb.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' Scaling the 350×80 mgaa into the 350×160 mgbb stretches the radical sign to twice its
        ' height. Because mgaa was just whitened, this also acts as the wipe of mgbb.
        gb.DrawImage(mgaa, 0, 0, 350, 160)

        ' This blanks a 45×20 patch just right of the stretched sign before the overline is drawn
        ' over it.
        gb.FillRectangle(Brushes.White, 38, 0, 45, 20)
        gb.DrawLine(rutopen, 35, 5, 27 * (nagasa).Length + 20 + 38, 5)
        gb.DrawLine(rutopen, 40, 54, 27 * (nagasa).Length + 20 + 35, 54)
        ' As in rutobun2, the shorter line is shifted right by half the length difference in
        ' 27-pixel characters.
        naka = Math.Abs(usn.Length - ssn.Length) * 27 / 2

        If usn.Length > ssn.Length Then
            gb.DrawString(usn, fnbig, Brushes.Black, 38, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38 + naka, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 38 + naka, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 50)
        End If

        ' The return value is 38 + 27 per character of the longer line + 15.
        ggb.DrawImage(mgbb, itix, itiy)
        rutobun = 38 + 27 * (nagasa).Length + 15

    End Function
    ''' <summary>
    ''' Like rutobun, but the stretched radical sits inside parentheses with an optional exponent.
    ''' When fugoa is -1 there is also a minus sign. ch shifts everything after "(" by 30 for the
    ''' negative form or -2 otherwise.
    ''' </summary>
    Public Function rutobunkakko(itix As Integer, itiy As Integer, fugoa As Integer, usn As String, ssn As String, sisu As Integer) As Integer
        Dim naka As Integer
        Dim nagasa As String
        If usn.Length > ssn.Length Then
            nagasa = usn
        Else
            nagasa = ssn
        End If
        If ssn = "" And usn = "" Then
            Return 0
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        Dim ch As Integer
        If fugoa = -1 Then
            ' The two spaces leave room for the minus sign, which is drawn later straight into
            ' mgbb so that it is not stretched.
            g.DrawString("(  √", fnbig, Brushes.Black, 0, 0)
            ch = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            ch = -2
        End If
        ' chi first holds the x position of ")". It is reused at the end for the returned width.
        Dim chi As Integer = 38 + 27 * nagasa.Length + 17 + 20 + ch
        g.DrawString(")", fnbig, Brushes.Black, chi, 0)
        gb.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        gb.DrawImage(mgaa, 0, 0, 350, 160)
        If fugoa = -1 Then
            gb.DrawString("-", fnbig, Brushes.Black, 20, 25)
        End If

        ' The blank patch and both lines start at offsets that include ch, so they move together
        ' with the sign.
        gb.FillRectangle(Brushes.White, 56 + ch, 0, 45, 20)
        gb.DrawLine(rutopen, 53 + ch, 5, 27 * nagasa.Length + ch + 38 + 20 + 20, 5)
        gb.DrawLine(rutopen, 60 + ch, 54, 27 * nagasa.Length + 75 + ch, 54)

        naka = Math.Abs(usn.Length - ssn.Length) * 27 / 2

        If usn.Length > ssn.Length Then
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + ch, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + naka + ch, 50)
        Else
            gb.DrawString(usn, fnbig, Brushes.Black, 58 + naka + ch, 3)
            gb.DrawString(ssn, fnbig, Brushes.Black, 58 + ch, 50)
        End If

        ' Example: longer line of 2 characters, positive form, sisu 2 gives 38+54+60-2 = 150.
        If sisu > 1 Then
            gb.DrawString(sisu, fnsisu, Brushes.Black, 38 + 27 * nagasa.Length + 55 + ch, 0)
            chi = 38 + 27 * nagasa.Length + 60 + ch
        Else
            chi = 38 + 27 * nagasa.Length + 53 + ch
        End If
        ggb.DrawImage(mgbb, itix, itiy)
        rutobunkakko = chi

    End Function
    ''' <summary>
    ''' Draws a fraction. The top is musn √sn, where sn is ssn, or usn×ssn when usn is not "1". The
    ''' bottom is mssn and ssn. A coefficient of "1" is dropped, and an empty usn or ssn returns 0.
    ''' </summary>
    Public Function rutoyurika1(itix As Integer, itiy As Integer, musn As String, mssn As String, usn As String, ssn As String) As Integer

        If musn = "1" Then
            musn = ""
        End If
        If mssn = "1" Then
            mssn = ""
        End If
        Dim nagasa As String
        Dim naka As Integer
        Dim kao As Integer
        Dim kao2 As Integer

        If usn = "" Or ssn = "" Then
            Return 0
        End If
        ' nagasa is only measured, for the bar length and the return value. The characters in it
        ' are never drawn.
        If usn = "1" Then
            If musn.Length > mssn.Length Then
                nagasa = musn + "√" + ssn
            Else
                nagasa = mssn + "×" + ssn
            End If
        Else
            If usn.Length + musn.Length > mssn.Length Then
                nagasa = musn + "√" + "×" + usn + ssn
            Else
                nagasa = mssn + "×" + ssn
            End If
        End If
        ' naka centres whichever line is narrower. The +1 counts the "×" added between usn and
        ' ssn.
        If usn = "1" Then
            naka = Math.Abs(musn.Length - mssn.Length) * 27 / 2
        Else
            naka = Math.Abs(usn.Length + musn.Length + 1 - mssn.Length) * 27 / 2
        End If

        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        Dim sn As String
        If usn = "1" Then
            sn = ssn
        Else
            sn = usn + "×" + ssn
        End If
        ' This compares the estimated top width, which includes 38 for the sign, with the bottom
        ' width. Example: usn "2", musn "3", mssn "5", ssn "7" gives 92 > 54, so the top is drawn
        ' at x=0 and the bottom is shifted by naka.
        If (usn.Length + musn.Length) * 27 + 38 > (mssn.Length + ssn.Length) * 27 Then

            gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
            kao = musn.Length * 27
            gb.DrawString("√", fnbig, Brushes.Black, kao, 0)
            gb.DrawString(sn, fnbig, Brushes.Black, kao + 38, 1)
            gb.DrawLine(rutopen, 38 + kao, 5, 27 * sn.Length + 20 + 38 + kao + 20, 5)
            kao2 = (mssn.Length) * 27
            gb.DrawString(mssn, fnbig, Brushes.Black, naka + 10, 55)
            ' With no denominator coefficient, ssn is drawn without a "×" in front of it.
            If mssn = "" Then
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + naka + kao2 + 2, 56)
            Else
                gb.DrawString("×", fnbig, Brushes.Black, naka + kao2 + 10, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + naka + kao2 + 12 + 10, 56)
            End If

        Else

            gb.DrawString(musn, fnbig, Brushes.Black, naka, 0)
            kao = musn.Length * 27
            gb.DrawString("√", fnbig, Brushes.Black, kao + naka, 0)
            gb.DrawString(sn, fnbig, Brushes.Black, 38 + naka + kao, 1)
            gb.DrawLine(rutopen, 38 + naka + kao, 5, 27 * sn.Length + 20 + 38 + naka + kao + 20, 5)
            kao2 = (mssn.Length) * 27
            gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
            If mssn = "" Then
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kao2 + 2, 56)
            Else
                gb.DrawString("×", fnbig, Brushes.Black, kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kao2 + 2 + 10, 56)
            End If

        End If

        ' The bar is drawn once after both layouts, from x=5 across the nagasa-based width.
        gb.DrawLine(rutopen, 5, 53, 27 * nagasa.Length + 20 + 38, 53)
        ggb.DrawImage(mgbb, itix, itiy)
        rutoyurika1 = 38 + 27 * nagasa.Length + 15

    End Function

    ''' <summary>
    ''' Draws a fraction. The top is musn √usn ×√ssn, and the bottom is mssn √ssn ×√ssn. Each "×√"
    ''' is followed by a 90-pixel jump to its radicand. Coefficients of "1" are dropped.
    ''' </summary>
    Public Function rutoyurika(itix As Integer, itiy As Integer, musn As String, mssn As String, usn As String, ssn As String) As Integer
        Dim nagasa As String
        Dim naka As Integer
        Dim kao As Integer
        Dim kao2 As Integer

        If musn = "1" Then
            musn = ""
        End If
        If mssn = "1" Then
            mssn = ""
        End If
        If usn = "" Or ssn = "" Then
            Return 0
        End If

        ' Again nagasa is only measured, for the bar and the width.
        If usn.Length + musn.Length > ssn.Length + mssn.Length Then
            nagasa = usn + musn + "×√" + ssn
        Else
            nagasa = ssn + mssn + "×√" + ssn
        End If

        naka = Math.Abs(usn.Length + musn.Length - ssn.Length - mssn.Length) * 27 / 2

        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        ' A usn of "1" leaves out its radical, so the top reads musn ×√ssn. naka is recomputed for
        ' that shorter top, with the +2 standing for the "×√".
        If usn = "1" Then
            naka = Math.Abs(ssn.Length + mssn.Length + 2 - musn.Length) * 27 / 2
            ' Both branches draw the same bottom line. The first centres the top with naka; the
            ' second starts the top at x=0.
            If musn.Length <= ssn.Length + 20 Then

                gb.DrawString(musn, fnbig, Brushes.Black, naka, 0)
                kao = musn.Length * 27
                gb.DrawString("×√", fnbig, Brushes.Black, kao + naka, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, kao + 90 + naka, 1)
                gb.DrawLine(rutopen, 8 + kao + 90 + naka, 5, kao + ssn.Length * 27 + 90 + 20 + naka, 5)
                kao2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kao2, 56)
                gb.DrawLine(rutopen, 38 + kao2, 60, 27 * ssn.Length + 20 + 38 + kao2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kao2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + kao2 + 90 + 8, 60, 27 * ssn.Length + 20 + 38 + kao2 + ssn.Length * 27 + 90 + 8, 60)

            Else

                gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
                kao = musn.Length * 27
                gb.DrawString("×√", fnbig, Brushes.Black, kao, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, kao + 90, 1)
                gb.DrawLine(rutopen, 8 + kao + 90 + naka, 5, kao + ssn.Length * 27 + 90 + 20, 5)
                kao2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kao2, 56)
                gb.DrawLine(rutopen, 38 + kao2, 60, 27 * ssn.Length + 20 + 38 + kao2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kao2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + kao2 + 90 + 8, 60, 27 * ssn.Length + 20 + 38 + kao2 + ssn.Length * 27 + 90 + 8, 60)

            End If
            If mssn = "" Then
                nagasa = ssn + "×√" + ssn
            End If

            ' With no numerator coefficient the whole box is redrawn. The bottom is the same, and
            ' the top is a single √ssn placed at half the bottom's estimated width.
            If musn = "" Then
                gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
                kao2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kao2, 56)
                gb.DrawLine(rutopen, 38 + kao2, 60, 27 * ssn.Length + 20 + 38 + kao2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kao2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + kao2 + 90 + 8, 60, 27 * ssn.Length + 20 + 38 + kao2 + ssn.Length * 27 + 90 + 8, 60)
                ' Example: ssn "3" and mssn "" give (27+38+0+60)/2 = 62.5, stored as 62 by
                ' rounding to even.
                naka = (27 * ssn.Length + 38 + kao2 + 60) / 2
                gb.DrawString("√", fnbig, Brushes.Black, naka, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, 35 + naka, 1)
                gb.DrawLine(rutopen, 8 + kao + 35 + naka, 5, kao + ssn.Length * 27 + 35 + 20 + naka, 5)

            End If
        Else
            ' When usn is not "1", the wider of the top and bottom is drawn from x=0 and the other
            ' is shifted right by naka.
            If usn.Length + musn.Length > ssn.Length + mssn.Length Then
                gb.DrawString(musn, fnbig, Brushes.Black, 0, 0)
                kao = musn.Length * 27
                gb.DrawString("√", fnbig, Brushes.Black, kao, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, kao + 38, 1)
                gb.DrawLine(rutopen, 38 + kao, 5, 27 * usn.Length + 20 + 38 + kao, 5)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + kao, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + kao + 90, 1)
                gb.DrawLine(rutopen, 27 * usn.Length + 8 + 38 + kao + 90, 5, 27 * usn.Length + 8 + 38 + kao + ssn.Length * 27 + 90 + 20, 5)

                kao2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, naka, 55)
                gb.DrawString("√", fnbig, Brushes.Black, naka + kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + naka + kao2, 56)
                gb.DrawLine(rutopen, 38 + naka + kao2, 60, 27 * ssn.Length + 20 + 38 + naka + kao2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + naka + kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + naka + kao2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + naka + kao2 + 90 + 8, 60, 27 * ssn.Length + 20 + 38 + naka + kao2 + ssn.Length * 27 + 90 + 8, 60)
            Else
                gb.DrawString(musn, fnbig, Brushes.Black, naka, 0)
                kao = musn.Length * 27
                gb.DrawString("√", fnbig, Brushes.Black, kao + naka, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + naka + kao, 1)
                gb.DrawLine(rutopen, 38 + naka + kao, 5, 27 * usn.Length + 20 + 38 + naka + kao, 5)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + naka + kao, 0)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * usn.Length + 8 + 38 + naka + kao + 90, 1)
                gb.DrawLine(rutopen, 27 * usn.Length + 8 + 38 + kao + 90 + naka, 5, 27 * usn.Length + 8 + 38 + kao + ssn.Length * 27 + 90 + naka + 20, 5)

                kao2 = mssn.Length * 27
                gb.DrawString(mssn, fnbig, Brushes.Black, 0, 55)
                gb.DrawString("√", fnbig, Brushes.Black, kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + kao2, 56)
                gb.DrawLine(rutopen, 38 + kao2, 60, 27 * ssn.Length + 20 + 38 + kao2, 60)
                gb.DrawString("×√", fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kao2, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 27 * ssn.Length + 8 + 38 + kao2 + 90, 56)
                gb.DrawLine(rutopen, 27 * ssn.Length + 20 + 38 + kao2 + 90, 60, 27 * ssn.Length + 20 + 38 + kao2 + ssn.Length * 27 + 90 + 8, 60)

            End If
        End If
        ' The bar reaches 55 pixels past the nagasa width to cover the second "×√" radical.
        gb.DrawLine(rutopen, 5, 53, 27 * nagasa.Length + 20 + 38 + 55, 53)
        ggb.DrawImage(mgbb, itix, itiy)

        ' The return value is 38 + 27 per nagasa character + 65.
        rutoyurika = 38 + 27 * nagasa.Length + 20 + 45
    End Function

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub
End Class
