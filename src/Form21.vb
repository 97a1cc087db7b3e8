' Runs a drill of up to 30 problems in adding or subtracting two square roots that share a
' radicand, grading the typed simplified answer and keeping a thumbnail record of each problem.
' Button1_Click builds a problem and draws it on the rutovas bitmap through ruto, which composes
' each radical in the mgaa scratch bitmap and then copies it across; monde then copies the problem
' into a cell of canvasall, the record shown on Form22. Grading goes through kurikaito, reached
' from Button2, from Enter in TextBox5 or from Enter on Button1; it compares the typed text with
' kota1st, updates the count labels, draws the answer over a copy of the problem and calls
' reportmondai, which overwrites the same cell and advances monsu. The flags carry state between
' handlers: han means the current problem may still be graded, kaitohan that it was graded, and
' kaisetu that the explanation form was opened.
Imports System.Drawing.Drawing2D
Public Class Form21
    Public fa1, ba1, fa2, ba2, monsu, monsux, monsuy, uekai, fugo1, fugo2 As Integer
    ''' <summary>
    ''' The record bitmap takes the size of Form22's picture box when this form is built, and monde
    ''' draws each problem into a 250 by 50 cell of it.
    ''' </summary>
    Public canvasall As New Bitmap(Form22.PictureBox1.Width, Form22.PictureBox1.Height)
    Public kotafugo, f1, b1, f2, b2, kota1st, nakast, ff1, ff2 As String
    Public kota1, kota2, fukai, yaku, zenkai As Integer
    Public kirokuhyouji, han As Boolean
    Public sspeed As Integer
    Public kaitohan, kaisetu As Boolean
    Public canvas As New Bitmap(680, 130)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Surface the current problem is drawn on; Button1_Click clears its left 610 pixels before
    ''' each new problem.
    ''' </summary>
    Dim rutovas As New Bitmap(680, 130)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    ''' <summary>
    ''' Shared scratch image for one radical; every ruto* function clears it, draws into it through
    ''' g and copies it onto ggb, so anything wider than 350 pixels is cut off.
    ''' </summary>
    Dim mgaa As New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    Dim mgbb As New Bitmap(350, 160)
    Dim gb As Graphics = Graphics.FromImage(mgbb)
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    Dim rutopen As New Pen(Color.Black, 4)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnt2 As New Font("ＭＳ Ｐゴシック", 20)
    Dim rnd As New Random
    Public monpattern, sisu1, sisu2, maeato As Integer
    Dim fatai As Integer
    Public kotafugokai As Boolean
    Private Sub form21_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' State for a fresh session: the record is visible, counting starts at problem 1, and the
        ' input overline Label15 is hidden until a root sign is typed.
        kirokuhyouji = True
        Button3.Text = "記録非表示"
        monsu = 1 : fukai = 1 : uekai = 2
        Button1.Text = "問題表示" : TextBox1.Hide() : TextBox2.Hide()
        sspeed = 0
        kaitohan = False
        kaisetu = False
        kotafugokai = False
        Label15.Width = 0
        Label15.SendToBack()
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Toggles the record window; when switched back on, Form22 is shown again with the record
        ' bitmap.
        If kirokuhyouji = False Then
            kirokuhyouji = True : Button3.Text = "記録非表示"
        Else
            kirokuhyouji = False : Button3.Text = "記録表示" : Form22.Hide()
        End If
        If kirokuhyouji Then
            Form22.Show() : Form22.PictureBox1.Image = canvasall
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' reportmondai advances monsu only when a problem is graded, so a problem whose
        ' explanation was opened without grading would otherwise give its record cell to the next
        ' problem.
        If Not kaitohan And kaisetu Then monsu += 1
        kaitohan = False : kaisetu = False
        ' The record grid has room for three columns of ten, so after the 30th problem only the
        ' closing form is shown.
        If monsu > 30 Then Form24.Show() : Form24.BringToFront() : Exit Sub

        ' han lets Enter grade the new problem, and Label6 counts problems shown, which is the
        ' divisor of the percentage in kurikaito.
        han = True : Button2.Show() : Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString : TextBox5.Text = ""
        Button1.Text = "次の問題" : Button1.Hide() : Form23.Close()
        fukai = 1 : uekai = 1 : kotafugo = "" : Dim rndd As New Random
        PictureBox1.BringToFront()
        Dim ruto1, ruto2 As Integer
        Dim monde3(26) As Integer
        ' Only entries 1 to 11 are ever drawn below, so the remaining entries have no effect on
        ' the problems.
        monde3(1) = 2 : monde3(2) = 3 : monde3(3) = 5 : monde3(4) = 6 : monde3(5) = 7 : monde3(6) = 10 : monde3(7) = 14 : monde3(8) = 15 : monde3(9) = 21 : monde3(10) = 30 : monde3(11) = 35
        monde3(12) = 19 : monde3(13) = 22 : monde3(14) = 23 : monde3(15) = 26 : monde3(16) = 29 : monde3(17) = 30 : monde3(18) = 31 : monde3(19) = 33
        monde3(20) = 34 : monde3(21) = 35 : monde3(22) = 37 : monde3(23) = 38 : monde3(24) = 39 : monde3(25) = 41

        ' rnd.Next(0, 11) gives 0 to 10, so 8 times in 11 the base is one of 2, 3, 5, 6, 7 with
        ' multipliers 1 to 9; otherwise it is one of 10, 14, 15, 21, 30, 35 with multipliers 1 to
        ' 3. This keeps radicands at or below 9·9·7 = 567.
        If rnd.Next(0, 11) < 8 Then
            ba1 = monde3(rnd.Next(1, 6)) : fa1 = rnd.Next(1, 10) : fa2 = rnd.Next(1, 10)
        Else
            ba1 = monde3(rnd.Next(6, 12)) : fa1 = rnd.Next(1, 4) : fa2 = rnd.Next(1, 4)
        End If
        ' rnd.Next(0, 4) < 2 holds for 0 and 1 out of 0 to 3, so each sign is negative half the
        ' time.
        If rnd.Next(0, 4) < 2 Then fugo1 = -1 Else fugo1 = 1
        If rnd.Next(0, 4) < 2 Then fugo2 = -1 Else fugo2 = 1
        ' The radicands are computed before the signs are applied, so they are always positive:
        ' fa1 = 2, ba1 = 5 gives "20".
        ff1 = (fa1 * fa1 * ba1).ToString : ff2 = (fa2 * fa2 * ba1).ToString

        fa1 *= fugo1 : fa2 *= fugo2 : f1 = fa1.ToString : f2 = fa2.ToString : b1 = ba1.ToString
        ' Coefficient text for the hidden TextBox1 and TextBox2: the second term carries an
        ' explicit "+", and a coefficient of 1 or -1 is written as a bare sign.
        If fa2 > 0 Then f2 = "+" & f2
        If f1 = "1" Then f1 = ""
        If f1 = "-1" Then f1 = "-"
        If f2 = "+1" Then f2 = "+"
        If f2 = "-1" Then f2 = "-"

        ' The expected answer is the summed coefficient in front of the common root. For example,
        ' √20 − √45 gives 2 + (−3) = −1, so the answer is "-√5"; coefficients ±1 drop the digit,
        ' and a sum of 0 expects "0".
        kota1 = fa1 + fa2
        nakast = kota1.ToString
        kota1st = nakast + "√" + b1
        If kota1 = 1 Then kota1st = "√" + b1
        If kota1 = -1 Then kota1st = "-√" + b1
        If kota1 = 0 Then kota1st = "0"


        ggb.FillRectangle(Brushes.White, 0, 0, 610, 130) : Dim sxx As Integer

        sxx = 50
        ' ruto returns the width it drew, which places the next symbol. For example, "20" is 38 +
        ' 2·27 + 10 = 102 wide, so the operator goes at 157 and the second root at 192. A leading
        ' minus shifts the first root 35 pixels right and adds 35 to ruto1.
        If fugo1 = -1 Then ggb.DrawString("-", fnbig, Brushes.Black, sxx, 40) : ruto1 = ruto(sxx + 35, 40, ff1) + 35 Else ruto1 = ruto(sxx, 40, ff1)
        If fugo2 = -1 Then ggb.DrawString("-", fnbig, Brushes.Black, ruto1 + 55, 40) : ruto2 = ruto(ruto1 + sxx + 40, 40, ff2) Else ggb.DrawString("+", fnbig, Brushes.Black, ruto1 + 55, 40) : ruto2 = ruto(ruto1 + sxx + 40, 40, ff2)
        ggb.DrawString("=", fnbig, Brushes.Black, ruto1 + ruto2 + sxx + 50, 40)

        ' PictureBox1 shows rutovas itself; kurikaito and monde copy it before drawing, so the
        ' bitmap is reused unchanged for the next problem.
        PictureBox1.Image = rutovas

        TextBox1.Text = f1 : TextBox2.Text = f2
        ' uekai = 3 is the value kurikaito checks before it grades and draws the typed answer.
        uekai = 3 : fukai = 1
        PictureBox2.BringToFront() : TextBox5.BringToFront() : TextBox5.Focus() : TextBox5.Focus()
        ' Shows the answer prompt, then records the bare problem in its cell; grading later
        ' overwrites that cell with the marked version.
        kaitomae() : monde()
        Me.BringToFront()
        If Not kaitohan And kaisetu Then monsu += 1
        kaitohan = False
        kaisetu = False
    End Sub
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Accepts only digits and backspace.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Sub kaitomae()
        ' Each prompt or result panel draws into a new bitmap of PictureBox3's size and replaces
        ' the box's image.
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
    Sub monde()
        If kirokuhyouji Then Form22.Show()
        ' Problems fill the record column by column, ten per column. For example, monsu = 13 gives
        ' row 3 of column 2, drawn at (250, 100) and scaled to 200 by 50.
        monsuy = monsu Mod 10 : If monsuy = 0 Then monsuy = 10
        monsux = Math.Ceiling(monsu / 10)
        Dim mondai As New Bitmap(PictureBox1.Image)  '画像のクローンbm
        Dim gg2 As Graphics = Graphics.FromImage(canvasall)
        gg2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' After any earlier call, Form22's image is canvasall itself, so a copy is drawn back onto
        ' canvasall rather than the bitmap being drawn onto itself.
        If Form22.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As Bitmap   '画像のクローン
            kiroku = New Bitmap(Form22.PictureBox1.Image)
            gg2.DrawImage(kiroku, 0, 0, Form22.PictureBox1.Width, Form22.PictureBox1.Height)
            kiroku.Dispose()
        End If
        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose() : mondai.Dispose()
        Form22.PictureBox1.Image = canvasall
    End Sub
    Sub reportmondai()
        ' Same placement as monde, but it draws the graded image into the current cell and then
        ' moves on to the next cell.
        If kirokuhyouji Then Form22.Show()
        monsuy = monsu Mod 10 : If monsuy = 0 Then monsuy = 10
        monsux = Math.Ceiling(monsu / 10)
        Dim mondai As New Bitmap(PictureBox1.Image)  '画像のクローンbm
        Dim gg2 As Graphics = Graphics.FromImage(canvasall)
        gg2.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        If Form22.PictureBox1.Image IsNot Nothing Then
            Dim kiroku As Bitmap   '画像のクローン
            kiroku = New Bitmap(Form22.PictureBox1.Image)
            gg2.DrawImage(kiroku, 0, 0, Form22.PictureBox1.Width, Form22.PictureBox1.Height)
            kiroku.Dispose()
        End If
        gg2.DrawImage(mondai, (monsux - 1) * 250, (monsuy - 1) * 50, 200, 50)
        gg2.Dispose() : mondai.Dispose()
        Form22.PictureBox1.Image = canvasall
        monsu += 1
    End Sub
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        Call kurikaito()
    End Sub
    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        ' Opening the explanation ends the problem without grading it; kaisetu makes the next
        ' Button1_Click count the skipped cell.
        Button1.Show() : Button2.Hide()
        Call tokikata()
        If PictureBox1.Image Is Nothing Then Exit Sub
        Form23.Show()
        kaisetu = True
        Form23.Focus()
    End Sub
    Sub kurikaito()
        Button2.Hide() : Button1.Show()

        Dim gg2 As Graphics
        Dim kaitoimage As Bitmap   '画像のクローン3
        ' The answer is drawn on a copy, so the problem bitmap rutovas stays unmarked.
        kaitoimage = New Bitmap(PictureBox1.Image)
        gg2 = Graphics.FromImage(kaitoimage)
        Dim num As Integer
        Dim penmaru As New Pen(Color.Black, 5)
        If uekai = 3 Then
            ' An empty answer leaves the problem open without scoring it, and Enter able to grade it.
            If TextBox5.Text = "" Then Button1.Hide() : Button2.Show() : han = True : Exit Sub
            ' The comparison is exact text, so an answer must match kota1st character for
            ' character, for example "-√5" rather than "-1√5". A right answer shades the area from
            ' x = 450 light cyan and counts in Label8; a wrong one shades it yellow, counts in
            ' Label13 and opens the explanation if CheckBox1 is ticked.
            If kota1st = TextBox5.Text Then gg2.FillRectangle(Brushes.LightCyan, 450, 0, 380, 130) : Call kaitogosei() : Button1.Focus() : Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString Else gg2.FillRectangle(Brushes.Yellow, 450, 0, 380, 130) : Call kaitogomati() : Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString : If CheckBox1.Checked Then Form23.Show() : Form23.Focus()
        End If
        ' Percentage of correct answers out of problems shown, using floating division: 3 of 4
        ' gives "75", and 2 of 3 gives a long decimal.
        Label10.Text = ((Integer.Parse(Label8.Text) * 100) / Integer.Parse(Label6.Text)).ToString
        Dim sx1, sx As Integer
        num = TextBox5.Text.IndexOf("√")
        sx1 = num * 29 + 490 - 5
        If uekai = 3 Then
            If num = -1 Then
                gg2.DrawString(TextBox5.Text, fnt, Brushes.Black, 450, 40)
            Else
                Dim f As String = TextBox5.Text.Substring(0, num + 1)
                Dim t As String = TextBox5.Text.Substring(num + 1)
                sx = t.Length * 29 + 15
                gg2.DrawString(f, fnt, Brushes.Black, 450, 40)
                gg2.DrawLine(rutopen, sx1, 45, sx1 + sx, 45)
                gg2.DrawString(t, fnt, Brushes.Black, sx1, 40)
            End If
        End If
        gg2.Dispose()
        PictureBox1.Image = kaitoimage
        PictureBox1.BringToFront()
        ' Marks the problem as graded so the next click does not advance monsu a second time, and
        ' Enter does not grade it again.
        kaitohan = True : han = False
        ' Records the marked problem over the bare one in the same cell and advances monsu.
        Call reportmondai()
    End Sub
    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' With the problem already graded, Enter only moves focus to the next-problem button,
            ' so it cannot grade twice.
            If han = False Then Button1.Focus() : Exit Sub
            han = False
            Call kurikaito()
        End If
        ' R inserts the root sign at the end. The KeyPress filter then discards the letter itself,
        ' because it is not a digit.
        If e.KeyCode = Keys.R Then
            TextBox5.Text = TextBox5.Text & "√"
            TextBox5.Select(TextBox5.Text.Length, 0)
            ' Label15 acts as the overline for the input box, starting just right of the text and
            ' shrinking as text grows. For example, length 2 gives left 558 and width 122.
            Label15.Width = 180 - TextBox5.Text.Length * 29
            Label15.Height = 4
            Label15.Top = 137
            Label15.Left = 500 + TextBox5.Text.Length * 29
            Label15.BringToFront()
        End If
    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        ' Removes the overline once no root sign remains, for example after backspacing over it.
        If TextBox5.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Same insertion as the R key, but focus goes to the box first so typing can continue
        ' there.
        TextBox5.Focus()
        TextBox5.Text = TextBox5.Text & "√"
        TextBox5.Select(TextBox5.Text.Length, 0)
        Label15.Width = 180 - TextBox5.Text.Length * 29
        Label15.Height = 4
        Label15.Top = 137
        Label15.Left = 500 + TextBox5.Text.Length * 29
        Label15.BringToFront()

    End Sub

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Digits, backspace, minus and point may be typed; the root sign comes only from R or
        ' Button7, which set Text directly rather than through a key press.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
                  e.KeyChar <> ControlChars.Back AndAlso
                  e.KeyChar <> "-"c AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If
    End Sub


    Private Sub form21_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' Closing the drill closes the forms it opens or shares.
        Form22.Close() : Form23.Close() : Form24.Close() : Form25.Close() : Form16.Close() : Form17.Close()
    End Sub


    Private Sub PictureBox3_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        MessageBox.Show("カーソルがTextBox内にあるとき" & vbLf & vbLf & _
                        "　分数と整数の切替えは，「/」でも切替えができます。" & vbLf & vbLf &
                            "　分数の分子と分母の入力の切替えは，「＊」でも切替えができます。" & vbLf & vbLf &
                            "　分数の符号の切替えは，「+-」でもできます。", "入力説明", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub Button1_KeyDown(sender As Object, e As KeyEventArgs) Handles Button1.KeyDown
        ' Enter on the next-problem button still grades while the current problem is open.
        If e.KeyCode = Keys.Enter And han Then
            Call kurikaito()
        End If
    End Sub


    Function countchar(ss As String, ssc As String) As Integer
        ' Counts occurrences by how much the string shrinks when they are removed. For example,
        ' "2×3×4" loses 2 characters for "×"; for a longer ssc the result is length times
        ' occurrences.
        Dim ss2 As String = ss.Replace(ssc, "")
        countchar = ss.Length - ss2.Length
    End Function
    Function dotsu(sss As String) As Integer
        Dim kakek As Integer = countchar(sss, "×")
        Dim waroki As Integer = countchar(sss, "÷")
        Dim tasub As Integer = countchar(sss, "＋")
        Dim keisu As Integer = kakek + waroki + tasub
        Dim hugor, kakkoa, kakkob As Integer
        hugor = countchar(sss, "-") : kakkoa = countchar(sss, "(") : kakkob = countchar(sss, ")")
        Dim hugosu As Integer = hugor + kakkoa + kakkob
        Dim hankk, zenkk As Integer
        hankk = countchar(sss, " "c) : zenkk = countchar(sss, "　")
        Dim mozi As Integer = sss.Length - keisu - hugosu - hankk - zenkk
        ' Estimated drawn width in pixels: 30 per ordinary character, 31 per ×, ÷ or full-width ＋,
        ' 18 per minus or parenthesis, 15 per half-width space and 40 per full-width space, plus
        ' 7. For example, "(-3)×2" gives 2·30 + 31 + 3·18 + 7 = 152.
        dotsu = mozi * 30 + keisu * 31 + hugosu * 18 + hankk * 15 + zenkk * 40 + 7
    End Function
    Function rutonaka2(itix As Integer, itiy As Integer, fugo As Integer, sn As String) As Integer
        If sn = "" Then rutonaka2 = 0 : Exit Function
        Dim hako As Integer
        Dim tempa As String
        Dim hosei As Integer
        ' A negative value is drawn as "(-sn)" with a tighter adjustment (−4 instead of 14), and
        ' the exponent 2 and the overline end are placed from that adjusted length.
        If fugo = -1 Then tempa = "(-" & sn & ")" : hosei = -4 Else tempa = sn : hosei = 14
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(tempa, fnbig, Brushes.Black, 38, 0)
        g.DrawString("2", fnsisu, Brushes.Black, 27 * tempa.Length + 38 - 8 + hosei, 6)
        g.DrawLine(rutopen, 38, 5, 27 * tempa.Length + 20 + 38 + hosei, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ' Width drawn, used to place what follows: "3" with a positive sign gives 38 + 27 + 11 +
        ' 14 = 90. An empty sn draws nothing and returns 0.
        hako = 38 + 27 * tempa.Length + 11 + hosei : rutonaka2 = hako
    End Function
    Function rutosoto(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        If ssn = "" Then rutosoto = 0 : Exit Function
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(ssn, fnbig, Brushes.Black, 38, 0)
        Dim hako, nsen As Integer
        Dim nsn2 As String
        ' An exponent above 1 is drawn after the radicand and pushes "×nsn" 21 pixels right. An
        ' empty nsn resets that offset to −10, which overrides the exponent offset.
        If sisu > 1 Then nsen = 21 : g.DrawString(sisu, fnsisu, Brushes.Black, 27 * ssn.Length + 38 + 7, 6) Else nsen = 0
        If nsn = "" Then nsn2 = "" : nsen = -10 Else nsn2 = "×" & nsn
        g.DrawString(nsn2, fnbig, Brushes.Black, 27 * ssn.Length + 38 + nsen, 0)
        g.DrawLine(rutopen, 38, 5, 27 * nsn2.Length + 82 + nsen + 27 * ssn.Length, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ' For example, ssn = "5" with empty nsn and sisu 1 gives 38 + 0 + 34 − 10 + 27 = 89.
        hako = 38 + 27 * nsn2.Length + 34 + nsen + 27 * ssn.Length
        rutosoto = hako
    End Function
    Function rutosoto2(itix As Integer, itiy As Integer, nsn As String, ssn As String, sisu As Integer) As Integer
        ' Both factors are needed; the product "nsn×ssn" goes under one root.
        If nsn = "" Or ssn = "" Then rutosoto2 = 0 : Exit Function
        Dim hako, nsen As Integer
        Dim nakas As String = nsn & "×" & ssn
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(nakas, fnbig, Brushes.Black, 38, 0)
        ' When sisu is above 1, the exponent drawn is always "2", whatever its value.
        If sisu > 1 Then nsen = 7 : g.DrawString("2", fnsisu, Brushes.Black, 27 * nakas.Length + 20 + 38 + 7 + nsen, 6) Else nsen = 0
        g.DrawLine(rutopen, 38, 5, 27 * nakas.Length + 20 + 38 + 28 + nsen, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ' For example, "3×5" with sisu 1 gives 38 + 81 + 38 = 157.
        hako = 38 + 27 * nakas.Length + 10 + 18 + 10 + nsen
        rutosoto2 = hako
    End Function
    Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        If sn = "" Then ruto = 0 : Exit Function
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ' Width from the root sign to the end of the radicand: 38 for the sign, 27 per character
        ' and a 10-pixel gap.
        ruto = 38 + 27 * sn.Length + 10
    End Function
    Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        If sn = "" Then rutokakko = 0 : Exit Function
        Dim sisun, hako, fugotyosei, kakko As Integer
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        ' The minus form shifts the radicand, overline and closing parenthesis 30 pixels right.
        If fugoa = -1 Then g.DrawString("(-√", fnbig, Brushes.Black, 0, 0) : fugotyosei = 30 Else g.DrawString("(√", fnbig, Brushes.Black, 0, 0) : fugotyosei = 0
        g.DrawString(sn, fnbig, Brushes.Black, 53 + fugotyosei, 0)
        g.DrawLine(rutopen, 58 + fugotyosei, 5, 27 * sn.Length + 20 + 38 + 15 + fugotyosei, 5)
        kakko = 38 + 27 * sn.Length + 20 + 12 + fugotyosei
        g.DrawString(")", fnbig, Brushes.Black, kakko, 0)
        ' For example, "7", positive, with sisu 2 puts the parenthesis at 38 + 27 + 32 = 97 and
        ' returns 130; without an exponent it returns 110.
        If sisu > 1 Then sisun = sisu : g.DrawString(sisun, fnsisu, Brushes.Black, kakko + 23, 0) : hako = kakko + 33 Else sisun = 0 : hako = kakko + 13
        ggb.DrawImage(mgaa, itix, itiy)
        rutokakko = hako
    End Function

End Class
