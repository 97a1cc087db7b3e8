''' <summary>
''' The unit-1 drill: two like terms with the same square-free radicand, such as 3√2+5√2, to
''' be added into one term. Form13 explains the current problem.
''' </summary>
Public Class Form11
    ''' <summary>
    ''' The test reads these public fields. After a problem is made, fa1 and fa2 hold the signed
    ''' coefficients, ba1 holds the radicand, and kota1st holds the exact answer text.
    ''' </summary>
    Public fa1, ba1, fa2, fugo1, fugo2, kota1 As Integer
    Public f1, b1, f2, kota1st, nakast As String
    ''' <summary>
    ''' han is True only between showing a problem and grading it by Enter, so Enter grades each
    ''' problem once; a second Enter only moves focus to Button1.
    ''' </summary>
    Public han As Boolean
    ''' <summary>
    ''' rutovas holds the problem line that PictureBox1 shows; kurikaito copies this image and draws
    ''' the typed answer onto the copy.
    ''' </summary>
    Dim rutovas As New Bitmap(680, 130)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    ''' <summary>
    ''' Scratch image of ruto: it clears it, draws one root and stamps it onto rutovas.
    ''' </summary>
    Dim mgaa As New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 40)
    Dim rutopen As New Pen(Color.Black, 4)
    Dim rnd As New Random
    Private Sub form11_Load(sender As Object, e As EventArgs) Handles Me.Load
        Button1.Text = "問題表示"
        ' A width of 0 hides Label15, the bar over the typed radicand, until rutobar places it.
        Label15.Width = 0
        Label15.SendToBack()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Label6 counts the problems shown and is the divisor of the rate at kurikaito, so it is
        ' at least 1 once any problem has been made.
        han = True : Button2.Show() : Label6.Text = (Integer.Parse(Label6.Text) + 1).ToString : TextBox5.Text = ""
        ' Button1 stays hidden until the answer is graded or Button6 is pressed, so the learner
        ' cannot skip a problem.
        Button1.Text = "次の問題" : Button1.Hide() : Form13.Close()
        PictureBox1.BringToFront()
        ' The square-free radicands of Form21's table.
        Dim monde3() As Integer = {2, 3, 5, 6, 7, 10, 14, 15, 21, 30, 35}
        ' rnd.Next(0, 11) gives an index from 0 to 10, so it can pick any of the 11 radicands;
        ' each coefficient ranges from 1 to 9 before its sign is applied.
        ba1 = monde3(rnd.Next(0, 11)) : fa1 = rnd.Next(1, 10) : fa2 = rnd.Next(1, 10)
        ' Values 0 and 1 out of 0 to 3 give a minus sign, so each sign is negative half the time.
        If rnd.Next(0, 4) < 2 Then fugo1 = -1 Else fugo1 = 1
        If rnd.Next(0, 4) < 2 Then fugo2 = -1 Else fugo2 = 1

        ' As in Form21: f1 has no "+", f2 always has its sign, and 1 is written by its sign alone.
        fa1 *= fugo1 : fa2 *= fugo2 : f1 = fa1.ToString : f2 = fa2.ToString : b1 = ba1.ToString
        If fa2 > 0 Then f2 = "+" & f2
        If f1 = "1" Then f1 = ""
        If f1 = "-1" Then f1 = "-"
        If f2 = "+1" Then f2 = "+"
        If f2 = "-1" Then f2 = "-"

        ' The answer keeps the radicand and adds the coefficients. For example, 3√2 and -5√2 give
        ' kota1 = -2 and "-2√2", and 4√7 and -3√7 give 1, written "√7".
        kota1 = fa1 + fa2
        nakast = kota1.ToString
        kota1st = nakast + "√" + b1
        If kota1 = 1 Then kota1st = "√" + b1
        If kota1 = -1 Then kota1st = "-√" + b1
        ' A sum of 0 is written as "0" alone, with no root.
        If kota1 = 0 Then kota1st = "0"

        ' Each coefficient takes about 27 pixels a character and an 8 pixel gap, as in Form13.
        ggb.FillRectangle(Brushes.White, 0, 0, 610, 130)
        ' x advances across the line. Example with f1 "3" and b1 "2": 50+27+8 = 85, ruto adds 75
        ' to reach 160, "+5" adds 54+8 to reach 222, the second root reaches 297, and "=" goes at
        ' 307.
        Dim sxx As Integer = 50
        If f1 <> "" Then ggb.DrawString(f1, fnbig, Brushes.Black, sxx, 40) : sxx += f1.Length * 27 + 8
        ' Each text must be drawn after the ruto before it, because ruto stamps a white 350×80
        ' block that would wipe anything already drawn to its right.
        sxx += ruto(sxx, 40, b1)
        ggb.DrawString(f2, fnbig, Brushes.Black, sxx, 40) : sxx += f2.Length * 27 + 8
        sxx += ruto(sxx, 40, b1)
        ggb.DrawString("=", fnbig, Brushes.Black, sxx + 10, 40)
        PictureBox1.Image = rutovas

        PictureBox2.BringToFront() : TextBox5.BringToFront() : TextBox5.Focus()
        kaitomae()
        Me.BringToFront()
    End Sub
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
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call kurikaito()
    End Sub
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Button1.Show() : Button2.Hide()
        Call tokikata()
        ' If no problem has been made yet, Form13 has nothing to explain, so it is not opened; the
        ' buttons and the prompt still change.
        If PictureBox1.Image Is Nothing Then Exit Sub
        Form13.Show()
        Form13.Focus()
    End Sub
    ''' <summary>
    ''' Grades the typed answer against kota1st, as Form21 does, and redraws it in the answer area.
    ''' </summary>
    Sub kurikaito()
        Button2.Hide() : Button1.Show()
        Dim kaitoimage As New Bitmap(PictureBox1.Image)
        Dim gg2 As Graphics = Graphics.FromImage(kaitoimage)
        ' An empty answer leaves the problem open without scoring it.
        If TextBox5.Text = "" Then Button1.Hide() : Button2.Show() : Exit Sub
        ' The answer must match kota1st character for character, so "+2√3" is marked wrong against
        ' "2√3". A wrong answer also opens Form13 when CheckBox1 is checked.
        If kota1st = TextBox5.Text Then gg2.FillRectangle(Brushes.LightCyan, 450, 0, 380, 130) : Call kaitogosei() : Button1.Focus() : Label8.Text = (Integer.Parse(Label8.Text) + 1).ToString Else gg2.FillRectangle(Brushes.Yellow, 450, 0, 380, 130) : Call kaitogomati() : Label13.Text = (Integer.Parse(Label13.Text) + 1).ToString : If CheckBox1.Checked Then Form13.Show() : Form13.Focus()
        ' "/" divides as a floating-point number, so 2 correct out of 3 shown gives 66.666…, not
        ' 66.
        Label10.Text = ((Integer.Parse(Label8.Text) * 100) / Integer.Parse(Label6.Text)).ToString
        Dim num As Integer = TextBox5.Text.IndexOf("√")
        ' The part after √ starts 29 pixels for each character before the √. For "-2√3", num = 2
        ' gives sx1 = 543, and the bar runs from 543 to 587.
        Dim sx1 As Integer = num * 29 + 490 - 5
        If num = -1 Then
            gg2.DrawString(TextBox5.Text, fnt, Brushes.Black, 450, 40)
        Else
            Dim f As String = TextBox5.Text.Substring(0, num + 1)
            Dim t As String = TextBox5.Text.Substring(num + 1)
            gg2.DrawString(f, fnt, Brushes.Black, 450, 40)
            gg2.DrawLine(rutopen, sx1, 45, sx1 + t.Length * 29 + 15, 45)
            gg2.DrawString(t, fnt, Brushes.Black, sx1, 40)
        End If
        PictureBox1.Image = kaitoimage
        PictureBox1.BringToFront()
    End Sub
    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Enter Then
            If han = False Then Button1.Focus() : Exit Sub
            han = False
            Call kurikaito()
        End If
        ' R appends √ here; the KeyPress filter then drops the letter itself.
        If e.KeyCode = Keys.R Then rutobar()
    End Sub
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        ' Once the √ is deleted, its bar label is hidden again.
        If TextBox5.Text.IndexOf("√") = -1 Then
            Label15.Width = 0
            Label15.SendToBack()
        End If
    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        TextBox5.Focus()
        rutobar()
    End Sub
    ''' <summary>
    ''' Appends √ to the answer and lays Label15, the root's bar, over what follows it.
    ''' </summary>
    Sub rutobar()
        ' √ is always added at the end, whatever the caret position, and the caret is moved after
        ' it.
        TextBox5.Text = TextBox5.Text & "√"
        TextBox5.Select(TextBox5.Text.Length, 0)
        ' The bar starts after the text and gets shorter by 29 pixels for each character. For
        ' "-2√" (length 3), this gives a width of 93 at left 587.
        Label15.Width = 180 - TextBox5.Text.Length * 29
        Label15.Height = 4
        Label15.Top = 137
        Label15.Left = 500 + TextBox5.Text.Length * 29
        Label15.BringToFront()
    End Sub
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        ' This handler also drops the Enter character; Enter is acted on in KeyDown instead.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
                  e.KeyChar <> ControlChars.Back AndAlso
                  e.KeyChar <> "-"c AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If
    End Sub
    Private Sub form11_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' Closing the drill also closes its explanation windows, Form13 and Form16.
        Form13.Close() : Form16.Close()
    End Sub
    ''' <summary>
    ''' Draws √sn and returns its width, 27 pixels a character; e.g. "2" gives 38 + 27 + 10 = 75.
    ''' </summary>
    Function ruto(itix As Integer, itiy As Integer, sn As String) As Integer
        ' An empty radicand draws nothing and takes no width.
        If sn = "" Then ruto = 0 : Exit Function
        ' The scratch image is cleared first so the previous root's pixels do not carry over.
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        g.DrawString("√", fnbig, Brushes.Black, 0, 0)
        g.DrawString(sn, fnbig, Brushes.Black, 38, 0)
        ' The bar runs from x 38 to 58 + 27 per character, across the radicand drawn at 38.
        g.DrawLine(rutopen, 38, 5, 27 * sn.Length + 20 + 38, 5)
        ggb.DrawImage(mgaa, itix, itiy)
        ruto = 38 + 27 * sn.Length + 10
    End Function
End Class
