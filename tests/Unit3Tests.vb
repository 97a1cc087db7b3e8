Imports 平方根2.My

Public Class Unit3Tests
    Inherits FormsTest

    ReadOnly f As Form31 = MyProject.Forms.Form31

    ''' <summary>
    ''' Button4 is pressed only when sign is -1, then the numerator goes in TextBox7 and the
    ''' denominator in TextBox6 before Button2 grades the answer.
    ''' </summary>
    Sub AnswerAsFraction(numerator As String, denominator As String, sign As Integer)
        f.Button5.PerformClick()
        If sign = -1 Then f.Button4.PerformClick()
        f.TextBox7.Text = numerator
        f.TextBox6.Text = denominator
        f.Button2.PerformClick()
    End Sub

    <Fact>
    Sub WholeAnswerIsRightOnlyWhenTheDenominatorIsOne()
        ' First a problem whose kota2st is "1", where typing kota1st alone counts as right.
        NextProblemUntil(f, Function() f.kota2st = "1")
        f.TextBox5.Text = f.kota1st
        f.Button2.PerformClick()
        Assert.Equal("1", f.Label8.Text)
        ' Then a problem whose kota2st is not "1": the same whole-number entry must be wrong, so
        ' Label8 stays at 1 and Label13 becomes 1.
        NextProblemUntil(f, Function() f.kota2st <> "1")
        f.TextBox5.Text = f.kota1st
        f.Button2.PerformClick()
        Assert.Equal("1", f.Label8.Text)
        Assert.Equal("1", f.Label13.Text)
    End Sub

    <Fact>
    Sub FractionAnswerIsRightOnlyForAFractionProblem()
        NextProblemUntil(f, Function() f.kota2st <> "1")
        AnswerAsFraction(f.kota1st, f.kota2st, f.fugofa)
        Assert.Equal("1", f.Label8.Text)
        ' A whole problem right after a fraction one must not take that fraction's denominator
        ' and sign.
        Dim stale As String = f.kota2st, staleSign As Integer = f.fugofa
        NextProblemUntil(f, Function()
                             ' The predicate stores kota2st and fugofa of every problem it rejects
                             ' and returns before storing on the accepted one. When a monpattern 1
                             ' problem comes up, stale and staleSign therefore still hold the
                             ' previous problem's values, and stale is not "1".
                             If f.monpattern = 1 AndAlso stale <> "1" Then Return True
                             stale = f.kota2st : staleSign = f.fugofa
                             Return False
                         End Function)
        ' Pairing kota1st with the previous problem's denominator and sign must be graded wrong.
        AnswerAsFraction(f.kota1st, stale, staleSign)
        Assert.Equal("1", f.Label13.Text)
    End Sub

    <Fact>
    Sub SolutionDrawsTheSteps()
        ' A predicate that always returns True takes whichever problem comes first.
        NextProblemUntil(f, Function() True)
        f.Button6.PerformClick()
        MyProject.Forms.Form33.Button1.PerformClick()
        Assert.True(HasInk(MyProject.Forms.Form33.PictureBox1.Image, 0, 0, 300, 300))
    End Sub

    ''' <summary>
    ''' In a√b±1/√b with a two-digit b, the first step's numerator √b has its bar over all of b.
    ''' </summary>
    <Fact>
    Sub SolutionBarsTheWholeNumeratorRoot()
        ' This picks monpattern 2 with f2 equal to "1" and a two-character b1, the case named in
        ' the summary.
        NextProblemUntil(f, Function() f.monpattern = 2 AndAlso f.f2 = "1" AndAlso f.b1.Length = 2)
        f.Button6.PerformClick()
        MyProject.Forms.Form33.Button1.PerformClick()
        ' Each column from 0 to 349 is checked as a 1-pixel strip over the top 8 rows, and at
        ' least 30 of these columns must have ink.
        Dim topRow = Enumerable.Range(0, 350).Count(Function(x) HasInk(MyProject.Forms.Form33.PictureBox1.Image, x, 0, 1, 8))
        Assert.InRange(topRow, 30, 350)
    End Sub
End Class
