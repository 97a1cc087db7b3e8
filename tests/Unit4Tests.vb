Imports 平方根2.My

Public Class Unit4Tests
    Inherits FormsTest

    ReadOnly f As Form41 = MyProject.Forms.Form41

    ''' <summary>
    ''' Shows new problems, as 次の問題 does, until one fits.
    ''' </summary>
    Sub NextProblemUntil(fits As Func(Of Boolean))
        f.Show()
        Do
            f.Button1.Show()
            f.Button1.PerformClick()
        Loop Until fits()
    End Sub

    <Fact>
    Sub WholeAnswerIsRightOnlyWhenTheDenominatorIsOne()
        NextProblemUntil(Function() f.kotanaka = "1")
        f.TextBox5.Text = f.kota1st
        f.Button2.PerformClick()
        Assert.Equal("1", f.Label8.Text)
        NextProblemUntil(Function() f.kotanaka <> "1")
        f.TextBox5.Text = f.kota1st
        f.Button2.PerformClick()
        Assert.Equal("1", f.Label13.Text)
    End Sub

    <Fact>
    Sub FractionAnswerIsRight()
        NextProblemUntil(Function() f.kotanaka <> "1")
        f.Button5.PerformClick()
        f.TextBox7.Text = f.kota2st
        f.TextBox6.Text = f.kotanaka
        f.Button2.PerformClick()
        Assert.Equal("1", f.Label8.Text)
    End Sub

    <Fact>
    Sub SolutionDrawsDownToTheAnswerForEveryKind()
        For kind As Integer = 1 To 6
            NextProblemUntil(Function() f.monpattern = kind)
            f.Button6.PerformClick()
            Dim s = MyProject.Forms.Form43
            s.Button1.PerformClick()
            Assert.Equal("=", s.Label3.Text)
            Assert.True(HasInk(s.PictureBox1.Image, 0, 255, 550, 80))
        Next
    End Sub
End Class
