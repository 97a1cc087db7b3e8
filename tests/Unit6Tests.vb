Imports 平方根2.My

Public Class Unit6Tests
    Inherits FormsTest

    ReadOnly f As Form61 = MyProject.Forms.Form61

    <Fact>
    Sub PositiveAndNegativeAnswersCanBeTypedAndAreRight()
        ' The first problem has naka above zero and the second below it. ToString gives the
        ' negative one its leading minus sign, and both typed answers must count as right.
        NextProblemUntil(f, Function() f.naka > 0)
        Type(f.TextBox5, f.naka.ToString)
        f.Button2.PerformClick()
        NextProblemUntil(f, Function() f.naka < 0)
        Type(f.TextBox5, f.naka.ToString)
        f.Button2.PerformClick()
        Assert.Equal("2", f.Label8.Text)
    End Sub

    <Fact>
    Sub SolutionDrawsTheSteps()
        NextProblemUntil(f, Function() True)
        f.Button6.PerformClick()
        Dim s = MyProject.Forms.Form63
        s.Button1.PerformClick()
        Assert.Equal("=", s.Label2.Text)
        Assert.True(HasInk(s.PictureBox1.Image, 0, 0, 350, 250))
    End Sub

    <Fact>
    Sub ThirtyProblemDialogBuildsWithItsPicture()
        ' Only accessing Form64 is needed here: PictureBox2 must already hold an image once the
        ' form is built.
        Assert.NotNull(MyProject.Forms.Form64.PictureBox2.Image)
    End Sub
End Class
