Imports 平方根2.My

Public Class Unit2Tests
    Inherits FormsTest

    <Fact>
    Sub RightAnswerIsCountedAndRecorded()
        Dim f = MyProject.Forms.Form21
        f.Show()
        ' Button1 is clicked first so a problem is shown; kota1st is then read back and typed as
        ' the answer, so the entry matches it exactly.
        f.Button1.PerformClick()
        f.TextBox5.Text = f.kota1st
        f.Button2.PerformClick()
        ' After one right answer and no wrong ones, Label8 reads 1, Label13 reads 0 and Label10
        ' reads 100.
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("0", f.Label13.Text)
        Assert.Equal("100", f.Label10.Text)
        ' Form22's image must have ink in the 50-pixel band at the top and none in the band just
        ' below it, so one graded answer adds exactly one row.
        Assert.True(HasInk(MyProject.Forms.Form22.PictureBox1.Image, 0, 0, 200, 50))
        Assert.False(HasInk(MyProject.Forms.Form22.PictureBox1.Image, 0, 50, 200, 50))
        f.Close()
    End Sub

    <Fact>
    Sub EnterOnTheNextProblemButtonDoesNotGradeAgain()
        Dim f = MyProject.Forms.Form21
        f.Show()
        f.Button1.PerformClick()
        f.TextBox5.Text = f.kota1st
        ' Enter in the answer box grades the answer, and a second Enter on Button1 must not grade
        ' it again, so the counts stay at one right and zero wrong.
        Press(f.TextBox5, Keys.Enter)
        Press(f.Button1, Keys.Enter)
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("0", f.Label13.Text)
        f.Close()
    End Sub

    <Fact>
    Sub WrongAnswerCountsAndEmptyAnswerDoesNot()
        Dim f = MyProject.Forms.Form21
        f.Show()
        f.Button1.PerformClick()
        ' Grading an empty box leaves the wrong count at zero and keeps Button2 visible.
        f.Button2.PerformClick()
        Assert.Equal("0", f.Label13.Text)
        Assert.True(f.Button2.Visible)
        ' Putting "1" in front makes the text differ from kota1st for certain, so this answer is
        ' graded wrong.
        f.TextBox5.Text = "1" & f.kota1st
        f.Button2.PerformClick()
        Assert.Equal("0", f.Label8.Text)
        Assert.Equal("1", f.Label13.Text)
        f.Close()
    End Sub

    <Fact>
    Sub SolutionDrawsTheStepsAndItsLabelOpensTheRule()
        Dim f = MyProject.Forms.Form21
        f.Show()
        f.Button1.PerformClick()
        f.Button6.PerformClick()
        Dim s = MyProject.Forms.Form23
        Assert.True(s.Visible)
        s.Button1.PerformClick()
        Assert.Equal("=", s.Label2.Text)
        Assert.True(HasInk(s.PictureBox1.Image, 0, 0, 350, 250))
        ' Clicking Label5 on Form23 leads to Form16, and closing Form21 must also hide Form16.
        Click(s.Label5)
        MyProject.Forms.Form16.Button1.PerformClick()
        Assert.True(HasInk(MyProject.Forms.Form16.PictureBox1.Image, 0, 0, 450, 330))
        f.Close()
        Assert.False(MyProject.Forms.Form16.Visible)
    End Sub
End Class
