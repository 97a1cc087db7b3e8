Imports 平方根2.My

''' <summary>
''' Inheriting FormsTest disposes every default form after each test, so each test starts with new
''' forms.
''' </summary>
Public Class MenuTests
    Inherits FormsTest

    <Fact>
    Sub MenuOpensTheExplanationsAndTheirButtonsDraw()
        ' These are the same default instances that Form1's handlers call Show on.
        Dim forms = MyProject.Forms
        forms.Form1.Show()
        forms.Form1.Button1.PerformClick()
        Assert.True(forms.Form17.Visible)
        forms.Form17.Button1.PerformClick()
        Assert.NotNull(forms.Form17.PictureBox1.Image)
        forms.Form1.Button2.PerformClick()
        Assert.True(forms.Form46.Visible)
        forms.Form46.Button1.PerformClick()
        Assert.NotNull(forms.Form46.PictureBox1.Image)
    End Sub

    ''' <summary>
    ''' 説明1 rationalises c/(√(a+c)+√a), whose denominator becomes (a+c)-a = c and cancels. Its second
    ''' radicand is drawn as an "a": a letter body with nothing above it, where a "b" has its stem.
    ''' </summary>
    <Fact>
    Sub RationalisingExplanationTakesTheSameLetterFromBothRoots()
        ' Form46's drawing is checked pixel by pixel, using the letter shape described above.
        Dim f = MyProject.Forms.Form46
        f.Show()
        f.Button1.PerformClick()
        ' Ink must be in the letter body at (73, 70).
        Assert.True(HasInk(f.PictureBox1.Image, 73, 70, 10, 8))
        ' No ink may be in the 3 rows just above the body, where a stem would show.
        Assert.False(HasInk(f.PictureBox1.Image, 73, 63, 10, 3))
    End Sub

    <Fact>
    Sub MenuOpensEveryDrillWithItsTitleWindow()
        Dim forms = MyProject.Forms
        forms.Form1.Show()
        ' Each menu button is mapped to the drill it should open.
        Dim drills As New Dictionary(Of Button, Form) From {
            {forms.Form1.Button4, forms.Form11}, {forms.Form1.Button3, forms.Form21},
            {forms.Form1.Button5, forms.Form31}, {forms.Form1.Button6, forms.Form41},
            {forms.Form1.Button7, forms.Form51}, {forms.Form1.Button8, forms.Form61}}
        For Each drill In drills
            drill.Key.PerformClick()
            Assert.True(drill.Value.Visible)
            ' Each drill's Label3 must carry the same title as the menu button that opened it.
            Assert.Equal(drill.Key.Text, drill.Value.Controls("Label3").Text)
        Next
        ' The companion windows opened by Button7 and Button8 must be visible too.
        Assert.True(forms.Form45.Visible)
        Assert.True(forms.Form65.Visible)
    End Sub
End Class
