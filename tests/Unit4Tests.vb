Imports 平方根2.My

Public Class Unit4Tests
    Inherits FormsTest

    ReadOnly f As Form41 = MyProject.Forms.Form41

    <Fact>
    Sub WholeAnswerIsRightOnlyWhenTheDenominatorIsOne()
        ' When kotanaka is "1", typing kota1st alone is right; for any other kotanaka the same
        ' entry counts as wrong.
        NextProblemUntil(f, Function() f.kotanaka = "1")
        f.TextBox5.Text = f.kota1st
        f.Button2.PerformClick()
        Assert.Equal("1", f.Label8.Text)
        NextProblemUntil(f, Function() f.kotanaka <> "1")
        f.TextBox5.Text = f.kota1st
        f.Button2.PerformClick()
        Assert.Equal("1", f.Label13.Text)
    End Sub

    <Fact>
    Sub FractionAnswerIsRight()
        NextProblemUntil(f, Function() f.kotanaka <> "1")
        f.Button5.PerformClick()
        ' kota2st goes in TextBox7 and kotanaka in TextBox6, and no sign button is pressed.
        f.TextBox7.Text = f.kota2st
        f.TextBox6.Text = f.kotanaka
        f.Button2.PerformClick()
        Assert.Equal("1", f.Label8.Text)
    End Sub

    <Fact>
    Sub SolutionDrawsDownToTheAnswerForEveryKind()
        ' For each monpattern from 1 to 6, Form43 must show "=" in Label3 and have ink in the
        ' 550-by-80 band that starts at y 255.
        For kind As Integer = 1 To 6
            NextProblemUntil(f, Function() f.monpattern = kind)
            f.Button6.PerformClick()
            Dim s = MyProject.Forms.Form43
            s.Button1.PerformClick()
            Assert.Equal("=", s.Label3.Text)
            Assert.True(HasInk(s.PictureBox1.Image, 0, 255, 550, 80))
        Next
    End Sub
End Class
