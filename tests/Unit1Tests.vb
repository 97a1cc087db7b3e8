Imports 平方根2.My

Public Class Unit1Tests
    Inherits FormsTest

    <Fact>
    Sub AnswersAreGradedAndTheSolutionDraws()
        Dim f = MyProject.Forms.Form11
        f.Show()
        f.Button1.PerformClick()
        ' The expected answer is worked out again here from fa1, fa2 and ba1, independently of the
        ' form's own formatting code.
        Dim sum As Integer = f.fa1 + f.fa2
        Dim expected As String = If(sum = 0, "0", If(sum = 1, "", If(sum = -1, "-", sum.ToString)) & "√" & f.ba1)
        Assert.Equal(expected, f.kota1st)
        ' The text is set directly because typing would drop the √. One correct answer and then
        ' one wrong answer should raise each counter to exactly 1.
        f.TextBox5.Text = f.kota1st
        f.Button2.PerformClick()
        f.Button1.PerformClick()
        f.TextBox5.Text = f.kota1st & "1"
        f.Button2.PerformClick()
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("1", f.Label13.Text)
        ' Button6 opens Form13; its drawing must put some ink inside the 350×250 area.
        f.Button6.PerformClick()
        Dim s = MyProject.Forms.Form13
        s.Button1.PerformClick()
        Assert.Equal("=", s.Label1.Text)
        Assert.True(HasInk(s.PictureBox1.Image, 0, 0, 350, 250))
    End Sub
End Class
