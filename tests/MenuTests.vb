Imports 平方根2.My

Public Class MenuTests
    Inherits FormsTest

    <Fact>
    Sub MenuOpensTheExplanationsAndTheirButtonsDraw()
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
        forms.Form1.Close()
    End Sub
End Class
