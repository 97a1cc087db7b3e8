Imports 平方根2.My

Public Class Unit5Tests
    Inherits FormsTest

    ReadOnly f As Form51 = MyProject.Forms.Form51

    ''' <summary>
    ''' Types the text into TextBox5 and grades it with Button2.
    ''' </summary>
    Sub Answer(text As String)
        f.TextBox5.Text = text
        f.Button2.PerformClick()
    End Sub

    <Fact>
    Sub EveryKindIsGradedInBothTermOrders()
        For kind As Integer = 1 To 4
            NextProblemUntil(f, Function() f.monpattern = kind)
            ' Each kind gets three problems: kota1st and kota2st must both be right, and kota1st
            ' with "1" in front must be wrong. Four kinds give the 8 right and 4 wrong checked
            ' after the loop.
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
    Sub EnterAfterTheAnswerButtonDoesNotGradeAgain()
        NextProblemUntil(f, Function() True)
        Answer(f.kota1st)
        ' Enter after Button2 has graded must leave the counts at one right and zero wrong.
        Press(f.TextBox5, Keys.Enter)
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("0", f.Label13.Text)
    End Sub

    <Fact>
    Sub OneTermAnswerDoesNotTakeTheLastProblemsOtherOrder()
        Dim last As String = Nothing
        NextProblemUntil(f, Function()
                             ' The predicate keeps kota2st of every problem it rejects in last. It
                             ' accepts a monpattern 3 problem with ba1 equal to ba2 only if last
                             ' differs from that problem's kota1st, so answering last must be
                             ' graded wrong.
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

    ''' <summary>
    ''' Row 2 of (a√b±c√d)×√e with b ≠ d: a new c changes that row only where c stands, before √d.
    ''' </summary>
    <Fact>
    Sub SolutionShowsTheSecondCoefficientOnce()
        ' This needs monpattern 3, ba1 different from ba2, and a one-character f2.
        NextProblemUntil(f, Function() f.monpattern = 3 AndAlso f.ba1 <> f.ba2 AndAlso f.f2.Length = 1)
        Dim rows As New List(Of Bitmap)
        ' The solution is drawn twice on new Form53 instances, once with the current f2 and once
        ' with another one-character value ("3" if f2 was "2", otherwise "2"). Each canvas is
        ' copied into rows.
        For Each c In {f.f2, If(f.f2 = "2", "3", "2")}
            f.f2 = c
            Dim solution As New Form53
            solution.Show()
            solution.Button1.PerformClick()
            rows.Add(New Bitmap(solution.canvas))
        Next
        Dim changed As New List(Of Integer)
        ' Each column from 0 to 519 is recorded once if any pixel in rows 70 to 124 differs
        ' between the two drawings.
        For x As Integer = 0 To 519
            For y As Integer = 70 To 124
                If rows(0).GetPixel(x, y) <> rows(1).GetPixel(x, y) Then changed.Add(x) : Exit For
            Next
        Next
        ' All changed columns must lie within 36 pixels of each other. For example, first 100 and
        ' last 130 passes, so the coefficient is drawn in only one place in that row.
        Assert.InRange(changed.Last() - changed.First(), 0, 36)
    End Sub
End Class
