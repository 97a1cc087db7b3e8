Imports 平方根2.My

Public Class Unit5Tests
    Inherits FormsTest

    ReadOnly f As Form51 = MyProject.Forms.Form51

    Sub Answer(text As String)
        f.TextBox5.Text = text
        f.Button2.PerformClick()
    End Sub

    <Fact>
    Sub EveryKindIsGradedInBothTermOrders()
        For kind As Integer = 1 To 4
            NextProblemUntil(f, Function() f.monpattern = kind)
            Answer(f.kota1st)
            NextProblemUntil(f, Function() f.monpattern = kind)
            Answer(f.kota2st)
            NextProblemUntil(f, Function() f.monpattern = kind)
            Answer("1" & f.kota1st)
        Next
        Assert.Equal("8", f.Label8.Text)
        Assert.Equal("4", f.Label13.Text)
    End Sub

    <Fact>
    Sub OneTermAnswerDoesNotTakeTheLastProblemsOtherOrder()
        Dim last As String = Nothing
        NextProblemUntil(f, Function()
                             If f.monpattern = 3 AndAlso f.ba1 = f.ba2 AndAlso last IsNot Nothing AndAlso last <> f.kota1st Then Return True
                             last = f.kota2st
                             Return False
                         End Function)
        Answer(last)
        Assert.Equal("1", f.Label13.Text)
    End Sub

    <Fact>
    Sub SolutionDrawsTheSteps()
        NextProblemUntil(f, Function() True)
        f.Button6.PerformClick()
        MyProject.Forms.Form53.Button1.PerformClick()
        Assert.True(HasInk(MyProject.Forms.Form53.PictureBox1.Image, 0, 0, 300, 200))
    End Sub
End Class
