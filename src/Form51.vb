''' <summary>
''' Runs a drill of up to 30 problems on multiplying and dividing square-root expressions.
''' Button1_Click picks random primes and builds one of four problem shapes on the shared rutovas
''' bitmap through ruto and rutobun2. It also stores the expected answer in two accepted term
''' orders, kota1st and kota2st. The learner types the first term in TextBox5 and a signed second
''' term in TextBox8; R or Button7 inserts √, and Label15 or Label16 serves as its overline.
''' kurikaito checks the joined input against both answers, updates the score labels, paints the
''' typed answer beside the problem and calls reportmondai. reportmondai puts the graded picture
''' into the same 10-per-column slot of canvasall, shown in Form52, that monde filled with the
''' ungraded problem, then advances monsu.
''' </summary>
Public Class Form51
    Public fa1 As Integer  'ルートの外のa
    Public ba1 As Integer  'ルートの中のb
    Public fa2 As Integer  'ルートの外の2回目のa 
    Public ba2 As Integer '中のb2
    Public ba3 As Integer '最後の()内の中のb3
    Public naka As Integer '最後の()内の外の2回目のa
    Public monsu As Integer '問題数
    Public monsux As Integer '行数を求める
    Public monsuy As Integer ' 一列に何問あるか求める
    Public uekai As Integer
    Public fugo1 As Integer
    Public fugo2 As Integer
    Public kotafugo As String '符号がある時とない時の答えを変える時に使う
    Public f1 As String
    Public b1 As String
    Public f2 As String
    Public b2 As String
    Public b3 As String
    Public kota1st As String   '最初の答え
    Public kota2st As String 'マイナスの時かっこされたときの2通り目の答え
    Public ff1 As String '解き方1
    Public ff2 As String '解き方2
    Public fu1 As String
    Public fu2 As String
    Public kota1 As Integer '答え１
    Public kota2 As Integer '答え2
    Public fukai As Integer
    Public yaku As Integer
    Public zenkai As Integer
    ''' <summary>
    ''' Record grid. It is sized from Form52.PictureBox1 when this form is constructed. monde and
    ''' reportmondai draw 200x50 thumbnails into it, and Form52 displays it.
    ''' </summary>
    Public canvasall As New Bitmap(Form52.PictureBox1.Width, Form52.PictureBox1.Height)
    Public kirokuhyouji As Boolean
    Public han As Boolean       '正誤判定が一回だけできるようにするための判定
    Public sspeed As Integer    '文字が出ていく速さ
    Public kaitohan As Boolean  '解答をクリックしたら１にする
    Public kaisetu As Boolean   '解き方をクリックしたら１にする
    Public monpattern As Integer '問題の形を選択変数
    Public sisu1 As Integer      'ルートの中の指数１
    Public sisu2 As Integer      '〃　　　　　ｆｆ×の後ろの２
    Public maeato As Integer     '問題のつくり方が逆になっているか？１で正常→（ア＝１、？＝２）  －１で逆（ア＝２、？＝１）
    Public kotafugokai As Boolean        '答えの符号が無いか、２通りあるかの判定
    Public canvas As New Bitmap(787, 130)   '答えのBitmap
    Public gg As Graphics = Graphics.FromImage(canvas)   '0～9の文字を作る
    ''' <summary>
    ''' The problem picture. Every ruto-family helper copies its scratch bitmap onto it through ggb,
    ''' and Button1_Click shows it in PictureBox1. Each problem shape whitens only its first 610 px
    ''' before drawing.
    ''' </summary>
    Dim rutovas As New Bitmap(787, 130)      '図のルート関連と[=]の記号の部分のBitmap
    Dim ggb As Graphics = Graphics.FromImage(rutovas)    '図のルート関連と[=]の記号の記号を作る
    ''' <summary>
    ''' Scratch bitmap for one radical. Each helper clears it, draws into it, then copies the whole
    ''' 350 px, white background included, onto rutovas. Anything already drawn in that span is
    ''' covered, so a problem must be laid out from left to right.
    ''' </summary>
    Dim mgaa As New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    ''' <summary>
    ''' Taller scratch bitmap used by rutobun2 for its two-line fraction.
    ''' </summary>
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)

    ''' <summary>
    ''' All layout arithmetic assumes about 27 px per character at this size; typed answers assume
    ''' 29 or 30 px.
    ''' </summary>
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    Dim rutopen As New Pen(Color.Black, 4)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)  '入力したので答えを表示するので使う文字
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 20)
    Dim rnd As New Random()

    Dim fatai As Integer
    Private Sub form51_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        kirokuhyouji = True
        Button3.Text = "記録非表示"
        ' Slot 1 is row 1 of column 1 in the record grid. Zero-width Label15 and Label16 keep the
        ' overline bars hidden until a √ is typed.
        monsu = 1
        fukai = 1
        ' kurikaito grades only when uekai is 3, which Button1_Click sets once a problem exists.
        uekai = 2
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

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        ' Toggles the record window. Turning it on re-attaches canvasall, because Form52 may have
        ' been hidden with a different image.
        If kirokuhyouji = False Then
            kirokuhyouji = True
            Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False
            Button3.Text = "記録表示"
            Form52.Hide()
        End If
        If kirokuhyouji Then
            Form52.Show()
            Form52.PictureBox1.Image = canvasall
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' An explanation that was viewed without grading never reached reportmondai, so monsu is
        ' advanced here to give the next problem a new slot.
        If kaitohan = False And kaisetu Then
            monsu = monsu + 1
        End If
        kaitohan = False
        kaisetu = False
        ' Thirty problems fill three columns of ten in the grid. Beyond that, Form54 takes over
        ' and no problem is built.
        If monsu > 30 Then
            Form54.Show()
            Form54.BringToFront()
            Exit Sub
        End If
        ' han lets the current problem be graded once, by Enter or by Button2.
        han = True    '正誤判定用変数　ＴｒｕｅからＦａｌｓｅに
        Button2.Show()
        ' Label6 counts the problems shown and is the divisor of the percentage in Label10.
        Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString()
        TextBox5.Text = ""
        TextBox8.Text = ""
        Button1.Text = "次の問題"
        ' Button1 stays hidden until the answer is graded or the explanation is opened.
        Button1.Hide()
        Form53.Close()
        fukai = 1
        uekai = 1
        kotafugo = ""
        Dim rand As Random = New Random()
        PictureBox1.BringToFront()

        ' The draws below read only su(1) to su(6). rnd.Next(1, 6) gives 1 to 5 (2, 3, 5, 7, 11),
        ' rnd.Next(1, 5) gives 1 to 4, and case 2 can reach su(py + 1) = su(6) = 13.
        Dim su(26) As Integer
        su(1) = 2
        su(2) = 3
        su(3) = 5
        su(4) = 7
        su(5) = 11
        su(6) = 13
        su(7) = 17
        su(8) = 19
        su(9) = 23
        su(10) = 30
        su(11) = 35
        su(12) = 19
        su(13) = 22
        su(14) = 23
        su(15) = 26


        Dim py As Integer = rnd.Next(1, 6)
        Dim p2 As Integer = rnd.Next(1, 5)
        fa1 = su(py)
        fa2 = su(rnd.Next(1, 5))
        ba2 = su(p2)
        ' ba2 must differ from fa1, so p2 moves to a neighbouring index. For example, fa1 = 5 and
        ' p2 = 3 give p2 = 2, so ba2 = 3; p2 = 1 moves up to 2.
        If fa1 = ba2 Then
            If p2 - 1 = 0 Then
                p2 = p2 + 1
                ba2 = su(p2)
            Else
                p2 = p2 - 1
                ba2 = su(p2)
            End If
        End If

        ' rnd.Next(0, 4) yields 0 to 3, so each sign comes up half the time.
        If rnd.Next(0, 4) < 2 Then
            fugo2 = -1
            fu2 = "-"
        Else
            fugo2 = 1
            fu2 = "+"
        End If

        ' Making the radicand fa1·fa2 lets √fa1·√ba1 simplify to fa1√fa2 in case 1.
        ba1 = fa1 * fa2

        f1 = fa1.ToString()
        f2 = fa2.ToString()
        b1 = ba1.ToString()
        b2 = ba2.ToString()
        ' Chooses one of the four problem shapes, 1 to 4, with equal odds.
        monpattern = rnd.Next(1, 5)

        Select Case monpattern
            Case 1
                ' Case 1 draws √a(√(a·c) ± √d)= with a = fa1, c = fa2, d = ba2. Each x position is
                ' the previous ruto's returned width plus a gap.
                ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)   '記号あり　　→（対応）
                Dim ix As Integer = 0
                Dim siti2 As Integer
                Dim siti1 As Integer = ruto(0, 40, f1)
                ggb.DrawString("(", fnbig, Brushes.Black, ix + siti1, 40)
                siti2 = ruto(siti1 + 25 + ix, 40, b1)
                ggb.DrawString(fu2, fnbig, Brushes.Black, siti1 + siti2 + 32 + ix, 40)

                Dim si As Integer = siti1 + siti2 + 70 + ix
                Dim a3 As Integer
                a3 = ruto(si, 40, b2)
                Dim sin As Integer = a3 + si
                ggb.DrawString("）=", fnbig, Brushes.Black, sin, 40)

                PictureBox1.Image = rutovas
                ' Expected a√c ± √(a·d). For fa1 = 3, fa2 = 2, ba2 = 5 with "+", √3(√6+√5) gives
                ' "3√2+√15", or "√15+3√2" in the other order.
                kota1st = f1 + "√" + f2 + fu2 + "√" + (ba2 * fa1).ToString
                If fu2 = "+" Then
                    kota2st = "√" + (ba2 * fa1).ToString + "+" + f1 + "√" + f2
                Else
                    kota2st = "-√" + (ba2 * fa1).ToString + "+" + f1 + "√" + f2
                End If

            Case 2
                ' Case 2 draws √a(c ± d√a). c must differ from a, so fa2 moves on to the next su
                ' entry.
                If fa1 = fa2 Then
                    fa2 = su(py + 1)
                    f2 = fa2.ToString()
                End If
                ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)   '符号ある　　→(対応)
                Dim ix As Integer = 0
                Dim siti2 As Integer
                Dim siti1 As Integer = ruto(0, 40, f1)


                ggb.DrawString("(", fnbig, Brushes.Black, ix + siti1, 40)
                ggb.DrawString(f2, fnbig, Brushes.Black, ix + siti1 + 20, 40)

                ' f2 is drawn as plain text, so its width is estimated at 27 px per digit rather
                ' than taken from ruto.
                siti2 = siti1 + ix + f2.Length * 27 - 5   'ラルトとアの間のすき間
                ggb.DrawString(fu2, fnbig, Brushes.Black, siti2 + 32 + ix, 40)
                ggb.DrawString(b2, fnbig, Brushes.Black, siti2 + 62 + ix, 40)  'b2の長さだけずれる
                Dim si As Integer = siti2 + 67 + b2.Length * 29 + ix   'b2のかずだけ行が伸びる
                Dim a3 As Integer

                a3 = ruto(si, 40, f1)
                Dim sin As Integer = a3 + si
                ggb.DrawString("）=", fnbig, Brushes.Black, sin, 40)

                ' √a·c = c√a and √a·d√a = d·a. For fa1 = 2, fa2 = 3, ba2 = 5 with "-", the answer
                ' is "3√2-10", or "-10+3√2".
                kota1st = f2 + "√" + f1 + fu2 + (ba2 * fa1).ToString
                If fu2 = "+" Then
                    kota2st = (ba2 * fa1).ToString + "+" + f2 + "√" + f1
                Else
                    kota2st = "-" + (ba2 * fa1).ToString + "+" + f2 + "√" + f1
                End If

            Case 3

                ' Case 3 draws (√(a²b) ± c√d)×√e. This table fixes a = fa1 and b = ba1; for
                ' example, rd = 9 shows √32. c and d keep the fa2 and ba2 drawn above.
                Dim rd As Integer = rnd.Next(0, 15)
                Select Case rd
                    Case 0
                        fa1 = 2
                        ba1 = 2
                        py = 1
                    Case 1
                        fa1 = 2
                        ba1 = 3
                        py = 2
                    Case 2
                        fa1 = 2
                        ba1 = 5
                        py = 3
                    Case 3
                        fa1 = 2
                        ba1 = 7
                        py = 4
                    Case 4
                        fa1 = 2
                        ba1 = 11
                        py = 5
                    Case 5
                        fa1 = 3
                        ba1 = 2
                        py = 1
                    Case 6
                        fa1 = 3
                        ba1 = 3
                        py = 2
                    Case 7
                        fa1 = 3
                        ba1 = 5
                        py = 3
                    Case 8
                        fa1 = 3
                        ba1 = 7
                        py = 4
                    Case 9
                        fa1 = 4
                        ba1 = 2
                        py = 1
                    Case 10
                        fa1 = 4
                        ba1 = 3
                        py = 2
                    Case 11
                        fa1 = 4
                        ba1 = 5
                        py = 3
                    Case 12
                        fa1 = 5
                        ba1 = 2
                        py = 1
                    Case 13
                        fa1 = 5
                        ba1 = 3
                        py = 2
                    Case 14
                        fa1 = 7
                        ba1 = 2
                        py = 1
                End Select

                f1 = fa1.ToString()
                b1 = ba1.ToString()

                ba3 = su(rnd.Next(1, 5))
                b3 = ba3.ToString()
                ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)    '三つの　　→ (対応）
                Dim ix As Integer = 0
                Dim mati As Integer
                Dim siti3 As Integer
                Dim siti1 As Integer
                ' a²·b is shown unsimplified under the root, so the learner must take a out of it.
                Dim ax1 As String = (fa1 * fa1 * ba1).ToString  '最初のa二乗ｘｂ

                ggb.DrawString("(", fnbig, Brushes.Black, ix, 40)
                siti1 = ruto(23, 40, ax1) + 26
                ggb.DrawString(fu2, fnbig, Brushes.Black, ix + siti1, 40)
                ggb.DrawString(f2, fnbig, Brushes.Black, ix + siti1 + 30, 40)
                mati = siti1 + ix + f2.Length * 27 + 38
                siti3 = ruto(mati, 40, b2) + mati + 5
                ggb.DrawString(")×", fnbig, Brushes.Black, siti3, 40)
                Dim sin As Integer = ruto(siti3 + 65, 40, b3) + siti3 + 65
                ggb.DrawString("=", fnbig, Brushes.Black, sin, 40)

                ' The result depends on which radicands match. ba1 = ba2 lets the terms combine
                ' first; ba1 = ba3 turns the first term into the integer fa1·ba1; ba2 = ba3 turns
                ' the second into fa2·ba3; otherwise two radical terms remain.
                If ba1 = ba2 Then
                    ' naka is the combined coefficient. For example, fa1 = 2, fa2 = 3 with "-"
                    ' gives -1, written as "-√" plus the product. A naka of 0 gives "0".
                    naka = fa1 + fugo2 * fa2

                    If ba2 = ba3 Then
                        kota1st = (naka * ba2).ToString
                    Else
                        kota1st = naka.ToString + "√" + (ba2 * ba3).ToString
                        If naka = 1 Then
                            kota1st = "√" + (ba2 * ba3).ToString

                        End If
                        If naka = -1 Then
                            kota1st = "-√" + (ba2 * ba3).ToString
                        End If
                        If naka = 0 Then
                            kota1st = "0"
                        End If


                    End If
                    ' A one-term answer has no other order.
                    kota2st = kota1st

                Else
                    ' Example: fa1 = 2, ba1 = 3, fa2 = 5, ba2 = 2, ba3 = 3 with "+". Then
                    ' (√12+5√2)×√3 gives "6+5√6", or "5√6+6".
                    If ba1 = ba3 Then
                        kota1st = (fa1 * ba1).ToString + fu2 + f2 + "√" + (ba2 * ba3).ToString
                        If fugo2 = -1 Then
                            kota2st = "-" + f2 + "√" + (ba2 * ba3).ToString + "+" + (fa1 * ba1).ToString
                        Else
                            kota2st = f2 + "√" + (ba2 * ba3).ToString + "+" + (fa1 * ba1).ToString
                        End If


                    Else
                        If ba2 = ba3 Then
                            ' Example: fa1 = 3, ba1 = 2, fa2 = 4, ba2 = ba3 = 5 with "-". Then
                            ' (√18-4√5)×√5 gives "3√10-20", or "-20+3√10".
                            kota1st = f1 + "√" + (ba1 * ba3).ToString + fu2 + (fa2 * ba3).ToString
                            If fugo2 = -1 Then
                                kota2st = "-" + (fa2 * ba3).ToString + "+" + f1 + "√" + (ba1 * ba3).ToString
                            Else
                                kota2st = (fa2 * ba3).ToString + "+" + f1 + "√" + (ba1 * ba3).ToString
                            End If

                        Else
                            kota1st = f1 + "√" + (ba1 * ba3).ToString + fu2 + f2 + "√" + (ba2 * ba3).ToString
                            If fugo2 = -1 Then
                                kota2st = "-" + f2 + "√" + (ba2 * ba3).ToString + "+" + f1 + "√" + (ba1 * ba3).ToString
                            Else
                                kota2st = f2 + "√" + (ba2 * ba3).ToString + "+" + f1 + "√" + (ba1 * ba3).ToString
                            End If

                        End If
                    End If

                End If

            Case 4
                ' Case 4 draws (√(a²b) ± √(c²bd)) × 1/√b = a ± c√d. rd 0 to 4 uses b = 2, 5 to 8
                ' uses b = 3, and 9 to 10 uses b = 5. In the last group fa2 is always 2 and ba2 is
                ' always su(1) = 2.
                Dim rd As Integer = rnd.Next(0, 11)
                Select Case rd
                    Case 0 To 4
                        ba1 = 2
                        fa1 = rnd.Next(2, 5)
                        fa2 = rnd.Next(2, 4)
                        Select Case fa2
                            Case 2
                                ba2 = su(rnd.Next(1, 4))
                            Case 3
                                ba2 = su(rnd.Next(1, 3))
                            Case 4
                                ba2 = su(rnd.Next(1, 3))
                        End Select
                    Case 5 To 8
                        ba1 = 3
                        fa1 = rnd.Next(2, 5)
                        fa2 = rnd.Next(2, 5)
                        Select Case fa2
                            Case 2
                                ba2 = su(rnd.Next(1, 4))
                            Case 3
                                ba2 = su(rnd.Next(1, 3))
                            Case 4
                                ba2 = 2
                        End Select
                    Case 9 To 10
                        ba1 = 5
                        fa1 = rnd.Next(2, 4)
                        fa2 = rnd.Next(2, 3)
                        Select Case fa2
                            Case 2
                                ba2 = su(rnd.Next(1, 2))
                            Case 3
                                ba2 = 2
                        End Select
                End Select

                b1 = ba1.ToString()
                b2 = ba2.ToString()
                f1 = fa1.ToString
                f2 = fa2.ToString
                ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)    '三つの　　→ (対応）
                Dim mati As Integer
                Dim siti3 As Integer
                Dim siti1 As Integer
                Dim siti2 As Integer
                Dim ax1 As String = (fa1 * fa1 * ba1).ToString  '最初のa二乗ｘｂ

                ggb.DrawString("(", fnbig, Brushes.Black, 0, 40)
                siti1 = ruto(23, 40, ax1) + 23
                ggb.DrawString(fu2, fnbig, Brushes.Black, siti1, 40)


                ' Example: ba1 = 3, fa1 = 2, fa2 = 2, ba2 = 5 with "-". The picture shows √12 -
                ' √60 times 1/√3, and the answer is "2-2√5", or "-2√5+2".
                Dim ax2 As String = (fa2 * fa2 * ba1 * ba2).ToString

                siti2 = ruto(siti1 + 30, 40, ax2) + siti1 + 35
                ggb.DrawString(")×", fnbig, Brushes.Black, siti2, 40)
                mati = siti2 + 70
                ' rutobun2 draws 1 over √b and returns its width, which places the "=" sign.
                siti3 = rutobun2(mati, 15, "1", b1)
                Dim sin As Integer = siti3 + mati + 5
                ggb.DrawString("=", fnbig, Brushes.Black, sin, 40)

                kota1st = f1 + fu2 + f2 + "√" + b2
                If fu2 = "+" Then
                    kota2st = f2 + "√" + b2 + "+" + f1
                Else
                    kota2st = "-" + f2 + "√" + b2 + "+" + f1
                End If

        End Select

        PictureBox1.Image = rutovas
        ' TextBox1 and TextBox2 have been hidden since Load.
        TextBox1.Text = kota1st
        TextBox2.Text = fu2 + "√" + (ba2 * fa1).ToString
        ' Setting uekai to 3 enables grading in kurikaito.
        uekai = 3
        fukai = 1
        PictureBox2.BringToFront()
        TextBox5.BringToFront()
        TextBox5.Focus()
        TextBox5.Focus()
        ' kaitomae resets the status panel. monde records the ungraded problem in slot monsu, and
        ' reportmondai later overwrites that slot with the graded picture.
        kaitomae()
        monde()
        BringToFront()
        If kaitohan = False And kaisetu Then
            monsu = monsu + 1

        End If
        kaitohan = False
        kaisetu = False
    End Sub
    ''' <summary>
    ''' Draws usn over √ssn as a stacked fraction into mgbb; usn = "1" is drawn plain, otherwise
    ''' both lines sit under roots. It copies the result to rutovas at (itix, itiy) and returns 38 +
    ''' 27·(longer length) + 20 so the next item can follow. If either string is empty it draws
    ''' nothing and returns 0.
    ''' </summary>
    Public Function rutobun2(ByVal itix As Integer, ByVal itiy As Integer, ByVal usn As String, ByVal ssn As String) As Integer
        If usn = "" Or ssn = "" Then Return 0
        Dim itisa As Integer
        Dim siti2 As Integer
        Dim str As String
        If usn.Length > ssn.Length Then
            str = usn
        Else
            str = ssn
        End If
        ' Shifts the shorter line right by half the length difference. For "12" over "3" this is
        ' 27/2 = 13.5, stored as 14 because conversion to Integer rounds half to even.
        itisa = Math.Abs(usn.Length - ssn.Length) * 27 / 2
        gb.FillRectangle(Brushes.White, 0, 0, 350, 160)
        If usn = "1" Then
            ' Centres the plain "1" over √ssn. For ssn = "3", (27 + 68)/2 - 15 = 32.5, stored as
            ' 32.
            itisa = (27 * str.Length + 68) / 2 - 15
            gb.DrawString("1", fnbig, Brushes.Black, itisa, 1)
            gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
            gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
            gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)
        Else
            If usn.Length > ssn.Length Then
                gb.DrawString("√", fnbig, Brushes.Black, 0, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38, 1)
                gb.DrawLine(rutopen, 38, 5, 27 * usn.Length + 20 + 38, 5)  ' 2段目の平方根記号作成
                gb.DrawString("√", fnbig, Brushes.Black, itisa, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38 + itisa, 56)
                gb.DrawLine(rutopen, 38 + itisa, 60, 27 * ssn.Length + 20 + 38 + itisa, 60)
            Else
                gb.DrawString("√", fnbig, Brushes.Black, itisa, 0)
                gb.DrawString(usn, fnbig, Brushes.Black, 38 + itisa, 1)
                gb.DrawLine(rutopen, 38 + itisa, 5, 27 * usn.Length + 20 + 38 + itisa, 5)  ' 2段目の平方根記号作成
                gb.DrawString("√", fnbig, Brushes.Black, 0, 55)
                gb.DrawString(ssn, fnbig, Brushes.Black, 38, 56)
                gb.DrawLine(rutopen, 38, 60, 27 * ssn.Length + 20 + 38, 60)
            End If
        End If

        ' The fraction bar spans the longer line plus 10 px.
        gb.DrawLine(rutopen, 5, 53, 27 * str.Length + 20 + 38 + 10, 53)

        ggb.DrawImage(mgbb, itix, itiy)
        siti2 = 38 + 27 * str.Length + 20

        Return siti2
    End Function





    ''' <summary>
    ''' Allows only digits and Backspace.
    ''' </summary>
    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    Private Sub TextBox7_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' PictureBox3 is a status panel; this version is the prompt to enter an answer and click. Each
    ''' of the four panel methods builds a new bitmap and disposes the old one, since replacing
    ''' Image does not.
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
        If PictureBox3.Image IsNot Nothing Then PictureBox3.Image.Dispose()
        PictureBox3.Image = ob
    End Sub
    ''' <summary>
    ''' Status panel shown for a correct answer.
    ''' </summary>
    Sub kaitogosei()
        Dim ob As New Bitmap(PictureBox3.Width, PictureBox3.Height)
        Dim gg2 As Graphics = Graphics.FromImage(ob)
        Dim fn As New Font("Arial", 40, FontStyle.Bold)

        gg2.FillEllipse(Brushes.LightCyan, 0, 0, 170, 124)
        gg2.DrawString("正解", fn, Brushes.Violet, 16, 36)
        gg2.Dispose()
        fn.Dispose()
        If PictureBox3.Image IsNot Nothing Then PictureBox3.Image.Dispose()
        PictureBox3.Image = ob
    End Sub
    ''' <summary>
    ''' Status panel shown for a wrong answer.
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
        If PictureBox3.Image IsNot Nothing Then PictureBox3.Image.Dispose()
        PictureBox3.Image = ob
    End Sub
    ''' <summary>
    ''' Status panel shown after the explanation is opened, prompting for the next problem.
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
        If PictureBox3.Image IsNot Nothing Then PictureBox3.Image.Dispose()
        PictureBox3.Image = ob
    End Sub


    ''' <summary>
    ''' Places a thumbnail of PictureBox1 in the record grid: ten rows per column, each column 250
    ''' px wide. For monsu = 13 that is row 3, column 2, drawn at (250, 100). For monsu = 10, Mod
    ''' gives 0, which becomes row 10 of column 1.
    ''' </summary>
    Sub monde()
        If kirokuhyouji Then Form52.Show()
        monsuy = monsu Mod 10
        If monsuy = 0 Then monsuy = 10
        monsux = Math.Ceiling(monsu / 10)
        Dim mondai As New Bitmap(PictureBox1.Image)

        Dim gg2 As Graphics = Graphics.FromImage(canvasall)
        gg2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' Form52's image is normally canvasall itself, set at the end of this method, so a copy is
        ' drawn back rather than the bitmap onto itself.
        If Form52.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As New Bitmap(Form52.PictureBox1.Image)

            gg2.DrawImage(kiroku, 0, 0, Form52.PictureBox1.Width, Form52.PictureBox1.Height)
            kiroku.Dispose()
        End If

        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose()
        mondai.Dispose()

        Form52.PictureBox1.Image = canvasall
    End Sub
    ''' <summary>
    ''' Same as monde, but run after grading. PictureBox1 now holds the answer picture, so the same
    ''' slot is overwritten, and then monsu moves to the next slot.
    ''' </summary>
    Sub reportmondai()
        If kirokuhyouji Then Form52.Show()
        monsuy = monsu Mod 10
        If monsuy = 0 Then monsuy = 10
        monsux = Math.Ceiling(monsu / 10)

        Dim mondai As New Bitmap(PictureBox1.Image)

        Dim gg2 As Graphics = Graphics.FromImage(canvasall)
        gg2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        If Form52.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As New Bitmap(Form52.PictureBox1.Image)

            gg2.DrawImage(kiroku, 0, 0, Form52.PictureBox1.Width, Form52.PictureBox1.Height)
            kiroku.Dispose()
        End If


        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose()
        mondai.Dispose()
        Form52.PictureBox1.Image = canvasall
        monsu = monsu + 1
    End Sub

    Private Sub Button2_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        kurikaito()
    End Sub

    ''' <summary>
    ''' Explanation path. Button2 is hidden so the answer can no longer be graded, and kaisetu lets
    ''' Button1_Click advance monsu.
    ''' </summary>
    Private Sub Button6_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click
        Button1.Show()
        Button2.Hide()
        tokikata()
        If PictureBox1.Image Is Nothing Then Exit Sub
        Form53.Show()
        kaisetu = True
        Form53.Focus()
    End Sub
    ''' <summary>
    ''' Grades the answer and then draws it onto a copy of the problem picture at x from 450.
    ''' </summary>
    Sub kurikaito()
        Button2.Hide()
        Button1.Show()
        Dim kaitoimage As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(kaitoimage)
        Dim penmaru As New Pen(Color.Black, 5)
        Dim saki As Integer
        Dim atomozi As Integer
        Dim tesuu As Integer
        Dim tesuu2 As Integer
        Dim uro1 As String
        Dim ukugo1 As String
        If uekai = 3 Then
            ' With an empty answer, the button swap is undone and han is set back to True so Enter
            ' can grade again. Nothing is counted.
            If TextBox5.Text = "" Then
                Button1.Hide()
                Button2.Show()
                han = True
                gg2.Dispose()
                penmaru.Dispose()
                Exit Sub
            End If
            ' The answer is TextBox5 followed by TextBox8, compared as an exact string. Only the
            ' two stored term orders are accepted, and any extra character fails.
            If kota1st = TextBox5.Text + TextBox8.Text Then
                gg2.FillRectangle(Brushes.LightCyan, 450, 0, 600, 130)
                kaitogosei()
                Button1.Focus()
                Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString()
            Else
                If kota2st = TextBox5.Text + TextBox8.Text Then
                    gg2.FillRectangle(Brushes.LightCyan, 450, 0, 600, 130)
                    kaitogosei()
                    Button1.Focus()
                    Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString()
                Else
                    gg2.FillRectangle(Brushes.Yellow, 450, 0, 600, 130)
                    kaitogomati()
                    Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString()
                    ' When CheckBox1 is checked, a wrong answer opens Form53 straight away.
                    If CheckBox1.Checked Then
                        Form53.Show()
                        Form53.Focus()
                    End If
                End If
            End If
        End If
        ' Label10 shows the percentage correct: 3 of 4 gives 300/4 = 75. The "/" operator yields a
        ' Double, so 2 of 3 shows 66.666…
        Label10.Text = (Int(Integer.Parse(Label8.Text) * 100) / Integer.Parse(Label6.Text)).ToString()

        Dim siti As Integer  'ルートに答えが入っている場合の√の位置
        siti = TextBox5.Text.IndexOf("√")
        Dim siti1 As Integer
        siti1 = TextBox8.Text.IndexOf("√")



        ' tesuu is the x position where the radicand starts: 30 px per character before √, plus
        ' 485. For "3√2" it is 515.
        tesuu = siti * 30 + 490 - 5

        If uekai = 3 Then

            If siti = -1 Then   'ルートはないばあい
                '一列目
                gg2.DrawString(TextBox5.Text, fnt, Brushes.Black, 450, 40)
                ' The first term has no root, so the second term starts 29 px per character after
                ' x 450.
                tesuu2 = TextBox5.Text.Length * 29 + 450
                If siti1 = -1 Then
                    gg2.DrawString(TextBox8.Text, fnt, Brushes.Black, tesuu2, 40)
                Else
                    ' Everything after √ counts as the radicand and is drawn under the overline.
                    uro1 = TextBox8.Text.Substring(0, siti1 + 1)
                    ukugo1 = TextBox8.Text.Substring(siti1 + 1)
                    ' atomozi is still 0 here. For "6" then "+5√6": tesuu2 = 479, uro1 = "+5√",
                    ' saki = 87 + 479 + 5 = 571, the overline runs 571 to 615 and "6" is drawn at
                    ' 566.
                    saki = atomozi + uro1.Length * 29 + tesuu2 + 5
                    atomozi = ukugo1.Length * 29 + 15
                    gg2.DrawString(uro1, fnt, Brushes.Black, tesuu2, 40)
                    gg2.DrawLine(rutopen, saki, 45, saki + atomozi, 45)
                    If uro1.Length > 2 Then
                        gg2.DrawString(ukugo1, fnt, Brushes.Black, tesuu2 + uro1.Length * 29, 40)
                    Else
                        gg2.DrawString(ukugo1, fnt, Brushes.Black, tesuu2 + uro1.Length * 29, 40)
                    End If
                End If
            Else  'ルートがある時
                ' For "3√2": uro1 = "3√" and ukugo1 = "2", the overline runs 515 to 559, and the
                ' second term starts at 3·29 + 470 = 557.
                uro1 = TextBox5.Text.Substring(0, siti + 1)
                ukugo1 = TextBox5.Text.Substring(siti + 1)
                atomozi = ukugo1.Length * 29 + 15
                gg2.DrawString(uro1, fnt, Brushes.Black, 450, 40)
                gg2.DrawLine(rutopen, tesuu, 45, tesuu + atomozi, 45)
                gg2.DrawString(ukugo1, fnt, Brushes.Black, tesuu, 40)
                tesuu2 = TextBox5.Text.Length * 29 + 470

                If siti1 = -1 Then
                    gg2.DrawString(TextBox8.Text, fnt, Brushes.Black, tesuu2, 40)
                Else
                    uro1 = TextBox8.Text.Substring(0, siti1 + 1)
                    ukugo1 = TextBox8.Text.Substring(siti1 + 1)
                    saki = tesuu + atomozi + uro1.Length * 29 + 2
                    atomozi = ukugo1.Length * 29 + 15
                    gg2.DrawString(uro1, fnt, Brushes.Black, tesuu2, 40)
                    gg2.DrawLine(rutopen, saki, 45, saki + atomozi, 45)
                    If uro1.Length > 2 Then
                        gg2.DrawString(ukugo1, fnt, Brushes.Black, tesuu2 + uro1.Length * 29, 40)
                    Else
                        gg2.DrawString(ukugo1, fnt, Brushes.Black, tesuu2 + uro1.Length * 29, 40)
                    End If
                End If
            End If
        End If

        gg2.Dispose()
        penmaru.Dispose()
        ' reportmondai copies this graded picture into the record grid.
        PictureBox1.Image = kaitoimage
        PictureBox1.BringToFront()
        ' kaitohan stops Button1_Click from advancing monsu a second time, and han blocks another
        ' grading.
        kaitohan = True
        han = False
        reportmondai()
    End Sub


    ''' <summary>
    ''' √ goes into TextBox8 once a second term has begun. The Label15 bar starts after the text;
    ''' after "3√" it sits at left 558 with width 122.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If TextBox8.Text = "" Then
            TextBox5.Focus()
            TextBox5.Text = TextBox5.Text + "√"
            TextBox5.Select(TextBox5.Text.Length, 0)
            Label15.Width = 180 - TextBox5.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 500 + TextBox5.Text.Length * 29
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
    End Sub


    Private Sub form51_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Form52.Close()
        Form53.Close()
        Form66.Close()
    End Sub

    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        ' Shows a fixed input-help dialog.
        MessageBox.Show("カーソルがTextBox内にあるとき" & vbLf & vbLf & "　分数と整数の切替えは，「/」でも切替えができます。" & vbLf & vbLf & "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" & vbLf & vbLf & "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        ' Enter on Button1 grades only while han still allows grading.
        If e.KeyCode = Keys.Enter And han Then kurikaito()

    End Sub
    ''' <summary>
    ''' Counts occurrences of ssc by removing them. For "a-b-c" and "-", 5 - 3 = 2. ssc must not be
    ''' empty, since String.Replace rejects an empty search string.
    ''' </summary>
    Public Function countchar(ByVal ss As String, ByVal ssc As String) As Integer
        Dim ss2 As String = ss.Replace(ssc, "")
        Return ss.Length - ss2.Length
    End Function
    ''' <summary>
    ''' Estimates the pixel width of sss. Each ×, ÷ or full-width ＋ counts 31 px; each -, ( or ) 18
    ''' px; a half-width space 15 px; a full-width space 40 px; anything else 30 px; plus 7. For
    ''' "3×(-2)": 2·30 + 31 + 3·18 + 7 = 152.
    ''' </summary>
    Public Function dotsu(ByVal sss As String) As Integer  ' 文字列　ｓｓｓの文字同士のかんかくを計算？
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
        Return mozi * 30 + keisu * 31 + hugosu * 18 + hankk * 15 + zenkk * 40 + 7
    End Function

    ''' <summary>
    ''' Draws √sn² or √(-sn)² and returns its width. hosei moves the exponent and overline for the
    ''' bracketed form. For sn = "3": plain gives 38 + 27 + 11 + 14 = 90; fugo = -1 gives "(-3)", so
    ''' 38 + 108 + 11 - 4 = 153.
    ''' </summary>
    Public Function rutonaka2(ByVal itix As Integer, ByVal itiy As Integer, ByVal fugo As Integer, ByVal sn As String) As Integer  '中だけの時のルート分配
        If sn = "" Then Return 0
        Dim sn2 As String
        Dim x As Integer
        Dim hosei As Integer
        If fugo = -1 Then
            sn2 = "(-" + sn + ")"
            hosei = -4
        Else
            sn2 = sn
            hosei = 14
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn2, fnbig, Brushes.Black, 38, 0)
        g.DrawString("2", fnsisu, Brushes.Black, 27 * sn2.Length + 38 - 8 + hosei, 6)
        g.DrawLine(rutopen, 38, 5, 27 * sn2.Length + 20 + 38 + hosei, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        x = 38 + 27 * sn2.Length + 11 + hosei
        Return x
    End Function
    ''' <summary>
    ''' Draws √(ssn^sisu × nsn). The exponent appears only when sisu is above 1, and an empty nsn
    ''' leaves just the root. For ssn = "3", nsn = "2", sisu = 2: ix = 21 and "×2" has length 2,
    ''' returning 38 + 54 + 34 + 21 + 27 = 174.
    ''' </summary>
    Public Function rutosoto(ByVal itix As Integer, ByVal itiy As Integer, ByVal nsn As String, ByVal ssn As String, ByVal sisu As Integer) As Integer
        If ssn = "" Then Return 0

        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)
        Dim aa As Integer
        Dim sn3 As String
        Dim ix As Integer
        If sisu > 1 Then
            ix = 21
            g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6)
        Else
            ix = 0
        End If
        If nsn = "" Then
            sn3 = ""
            ix = -10
        Else
            sn3 = "×" & nsn
        End If
        g.DrawString(sn3, fnbig, Brushes.Black, 27 * ssn.Length + 38 + ix, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn3.Length + 82 + ix + 27 * ssn.Length, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        aa = 38 + 27 * sn3.Length + 34 + ix + 27 * ssn.Length
        Return aa
    End Function

    ''' <summary>
    ''' Draws √(nsn×ssn), adding a literal exponent "2" whenever sisu is above 1. For "2" and "3"
    ''' with sisu = 1, "2×3" has length 3, returning 38 + 81 + 38 = 157.
    ''' </summary>
    Public Function rutosoto2(ByVal itix As Integer, ByVal itiy As Integer, ByVal nsn As String, ByVal ssn As String, ByVal sisu As Integer) As Integer
        If nsn = "" Or ssn = "" Then Return 0
        Dim sn3 As String
        sn3 = nsn + "×" + ssn
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn3, fnbig, Brushes.Black, 38, 0)
        Dim ix As Integer
        If sisu > 1 Then
            ix = 7
            g.DrawString("2", fnsisu, Brushes.Black, 27 * sn3.Length + 20 + 38 + 7 + ix, 6)
        Else
            ix = 0
        End If
        g.DrawLine(rutopen, 38, 5, 27 * sn3.Length + 20 + 38 + 28 + ix, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        Dim aa As Integer = 38 + 27 * sn3.Length + 10 + 18 + 10 + ix
        Return aa
    End Function
    ''' <summary>
    ''' Base radical used by every problem shape: draws √sn with its overline, copies it to rutovas
    ''' and returns the width. For sn = "15" it returns 38 + 54 + 10 = 102. If sn is empty it draws
    ''' nothing and returns 0.
    ''' </summary>
    Public Function ruto(ByVal itix As Integer, ByVal itiy As Integer, ByVal sn As String) As Integer  '中だけの時のルート分配
        If sn = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        Dim x As Integer = 38 + 27 * sn.Length + 10
        Return x
    End Function
    ''' <summary>
    ''' Draws (√sn) or (-√sn) with an optional exponent after the bracket. For sn = "5", fugoa = -1,
    ''' sisu = 2: ix = 30, returning 38 + 27 + 65 + 30 = 160.
    ''' </summary>
    Public Function rutokakko(ByVal itix As Integer, ByVal itiy As Integer, ByVal fugoa As Integer, ByVal sn As String, ByVal sisu As Integer) As Integer 'ルートの外に（）かっこがある時のルート計算
        If sn = "" Then Return 0
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        Dim x As Integer
        Dim ix As Integer
        If fugoa = -1 Then
            g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
            ix = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            ix = 0
        End If
        g.DrawString(sn, fnbig, Brushes.Black, 53 + ix, 0)
        g.DrawLine(rutopen, 58 + ix, 5, 27 * sn.Length + 73 + ix, 5)
        g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + ix, 0)
        If sisu > 1 Then
            g.DrawString(CStr(sisu), fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + ix, 0)
            x = 38 + 27 * sn.Length + 65 + ix
        Else
            x = 38 + 27 * sn.Length + 45 + ix
        End If
        ggb.DrawImage(mgaa, itix, itiy)
        Return x
    End Function

    Private Sub TextBox8_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox8.KeyPress
        ' The leading sign of TextBox8 is set by code, so only digits and Backspace are typed.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox5.KeyPress
        ' A minus sign and a decimal point are also allowed. √ is never typed directly: KeyDown
        ' appends it for R, and this filter drops the letter itself.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(Keys.Back) AndAlso e.KeyChar <> "-"c AndAlso e.KeyChar <> "."c Then e.Handled = True
    End Sub

    Private Sub TextBox5_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' han allows one grading per question, by Enter or the button; a second Enter only moves
            ' focus to Button1. An empty answer sets it again.
            If han = False Then '正誤判定が１回だけ
                Button1.Focus()
                Exit Sub
            End If
            han = False  '１回やったらいらない
            kurikaito()
        End If
        ' R appends √ and moves the Label15 overline so it starts after it.
        If e.KeyCode = Keys.R Then
            TextBox5.Text = TextBox5.Text + "√"
            TextBox5.Select(TextBox5.Text.Length, 0)
            Label15.Width = 180 - TextBox5.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 500 + TextBox5.Text.Length * 29
            Label15.BringToFront()
        End If

        ' Numpad + or - begins the second term in TextBox8 with that sign, but only once the first
        ' term has text.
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

    Private Sub TextBox8_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox8.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then '正誤判定が１回だけ
                Button1.Focus()
                Exit Sub
            End If
            han = False  '１回やったらいらない
            kurikaito()
            ' After grading, TextBox8 and its overline return to their default position.
            TextBox8.Left = 622
            Label16.Left = 622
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
    ''' Removes a trailing minus: "3-" becomes "3". A lone "-" is kept so a leading sign can be
    ''' typed.
    ''' </summary>
    Private Sub TextBox5_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox5.TextChanged
        If TextBox5.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
        End If
        Dim text1 As String = TextBox5.Text
        If TextBox5.Text <> "-" Or TextBox5.Text = "" Then
            If TextBox5.Text.Length > 1 Then
                If text1.Substring(text1.Length - 1, 1) = "-" Then    'もし符号が最後だったら
                    TextBox5.Text = text1.Remove(text1.Length - 1, 1)  'それを消す
                End If
            End If
        End If
    End Sub
    Private Sub TextBox8_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox8.TextChanged
        ' Deleting the sign empties TextBox8 and sends focus back to the end of TextBox5.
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
    ''' Places TextBox8 after the first term at 35 px per character from x 500, plus 35 when there
    ''' is a root, and re-anchors Label15 at the √. For "3√2": Label15 left 558, width 122, and
    ''' TextBox8.Left = 640.
    ''' </summary>
    Private Sub TextBox5_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox5.LostFocus
        If TextBox5.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
            TextBox8.Left = TextBox5.Text.Length * 35 + 500
        Else
            Label15.Width = 180 - (TextBox5.Text.IndexOf("√") + 1) * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 500 + (TextBox5.Text.IndexOf("√") + 1) * 29
            TextBox8.Left = TextBox5.Text.Length * 35 + 500 + 35
        End If
    End Sub


End Class
