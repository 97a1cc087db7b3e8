''' <summary>
''' The worked solution of Form41's problem n/(√a±√b) or n/(√a±b): numerator and denominator
''' are multiplied by the conjugate, the denominator becomes (√a)²-(√b)² by (x+y)(x-y)=x²-y²,
''' and the fraction is reduced to the answer Form41 grades.
''' </summary>
Public Class Form43
    Public canvas As New Bitmap(560, 340)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' One row of working, 1100×160: numerator at y 1, bar at y 53, denominator at y 56. Each row
    ''' is drawn here and then scaled by half into canvas, 85 below the row before.
    ''' </summary>
    Dim rutovas As New Bitmap(1100, 160)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    Private img13 As New Bitmap(214, 57)
    Private g13 As Graphics = Graphics.FromImage(img13)
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim rutopen As New Pen(Color.Black, 4)

    Private Sub form43_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Form41's PictureBox1 holds the problem when Form41 opens this form.
        Dim rbm As New Bitmap(Form41.PictureBox1.Image)
        g13.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g13.DrawImage(rbm, 0, 0, 300, 60)
        PictureBox2.Image = img13
        Label1.Text = ""
        Label2.Text = ""
        Label3.Text = ""
    End Sub

    ''' <summary>
    ''' Patterns 1, 2, 5 and 6 have √b in the denominator, 3 and 4 the whole number b. fa2 is the
    ''' denominator's sign and b2 the numerator n, "1" in patterns 1 to 4.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f1 As String = Form41.f1
        Dim b1 As String = Form41.b1
        Dim b2 As String = Form41.b2
        Dim ne As Boolean = Form41.monpattern = 3 Or Form41.monpattern = 4
        Dim fugo, gyaku As String
        If Form41.fa2 = 1 Then fugo = "+" : gyaku = "-" Else fugo = "-" : gyaku = "+"
        Dim ato As String = If(ne, b1, "√" & b1)
        Dim kake As String = "√" & f1 & gyaku & ato
        Dim bunsi As String = If(b2 = "1", kake, b2 & "(" & kake & ")")

        gg.FillRectangle(Brushes.White, 0, 0, 560, 340)
        bunsu(bunsi, "(√" & f1 & fugo & ato & ")(" & kake & ")")
        gg.DrawImage(rutovas, 0, 0, 550, 80)
        bunsu(bunsi, "(√" & f1 & ")²-" & If(ne, b1 & "²", "(√" & b1 & ")²"))
        gg.DrawImage(rutovas, 0, 85, 550, 80)
        Label1.Text = "="
        bunsu(bunsi, Form41.naka.ToString)
        gg.DrawImage(rutovas, 0, 170, 550, 80)
        Label2.Text = "="
        ' A denominator of 1 is not written.
        If Form41.kotanaka = "1" Then bunsu(Form41.kota1st, "") Else bunsu(Form41.kota1st, Form41.kotanaka)
        gg.DrawImage(rutovas, 0, 255, 550, 80)
        Label3.Text = "="
        PictureBox1.Image = canvas
    End Sub

    ''' <summary>
    ''' Draws usn over ssn, each centred over a bar as long as the longer one, on a cleared rutovas.
    ''' An empty ssn draws usn alone, level with the bar.
    ''' </summary>
    Sub bunsu(usn As String, ssn As String)
        ggb.FillRectangle(Brushes.White, 0, 0, 1100, 160)
        If ssn = "" Then siki(10, 28, usn, True) : Exit Sub
        Dim uw As Integer = siki(0, 0, usn, False)
        Dim sw As Integer = siki(0, 0, ssn, False)
        Dim w As Integer = Math.Max(uw, sw)
        siki(10 + (w - uw) \ 2, 1, usn, True)
        ggb.DrawLine(rutopen, 5, 53, w + 15, 53)
        siki(10 + (w - sw) \ 2, 56, ssn, True)
    End Sub

    ''' <summary>
    ''' Draws sn from (itix, itiy), or only measures it when kaku is False, and returns its width.
    ''' Each √ gets a bar over the digits after it.
    ''' </summary>
    Function siki(itix As Integer, itiy As Integer, sn As String, kaku As Boolean) As Integer
        Dim x As Single = itix
        Dim bar As Single = -1
        For Each c As Char In sn
            If bar >= 0 AndAlso Not Char.IsDigit(c) Then
                If kaku Then ggb.DrawLine(rutopen, bar, itiy + 5, x, itiy + 5)
                bar = -1
            End If
            If kaku Then ggb.DrawString(c, fnbig, Brushes.Black, x, itiy, StringFormat.GenericTypographic)
            ' √ takes 38 pixels, as in the other forms' ruto.
            x += If(c = "√"c, 38, ggb.MeasureString(c, fnbig, 0, StringFormat.GenericTypographic).Width)
            If c = "√"c Then bar = x
        Next
        If bar >= 0 AndAlso kaku Then ggb.DrawLine(rutopen, bar, itiy + 5, x, itiy + 5)
        Return CInt(x) - itix
    End Function
End Class
