''' <summary>
''' The worked solution of Form61's problem (√a+√b)(√a-√b): by the formula it is (√a)²-(√b)²,
''' that is a-b.
''' </summary>
Public Class Form63
    Public canvas As New Bitmap(520, 400)
    Public gg As Graphics = Graphics.FromImage(canvas)
    ''' <summary>
    ''' Scratch sheet for one row: each row clears the top 160 px, is drawn, and the sheet is
    ''' scaled into canvas at 350×250, as in Form53.
    ''' </summary>
    Dim rutovas As New Bitmap(520, 400)
    Dim ggb As Graphics = Graphics.FromImage(rutovas)
    Dim mgaa As New Bitmap(350, 80)
    Dim g As Graphics = Graphics.FromImage(mgaa)
    Private img13 As New Bitmap(214, 57)
    Private g13 As Graphics = Graphics.FromImage(img13)
    Dim fnbig As New Font("ＭＳ Ｐゴシック", 40)
    Dim fnsisu As New Font("ＭＳ Ｐゴシック", 20)
    Dim rutopen As New Pen(Color.Black, 4)

    Private Sub form63_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Form61's PictureBox1 holds the problem when Form61 opens this form.
        Dim rbm As New Bitmap(Form61.PictureBox1.Image)
        g13.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g13.DrawImage(rbm, 0, 0, 300, 60)
        PictureBox2.Image = img13
        Label1.Text = ""
        Label2.Text = ""
    End Sub

    ''' <summary>
    ''' Rows at y 15, 70 and 125: (√a)²-(√b)², = a-b, = the answer.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f1 As String = Form61.f1
        Dim b1 As String = Form61.ba1.ToString
        gg.FillRectangle(Brushes.White, 0, 0, 520, 400)
        ggb.FillRectangle(Brushes.White, 0, 0, 520, 160)
        ' The first row starts right of the thumbnail, which covers the picture's left edge.
        Dim x As Integer = rutokakko(60, 0, 1, f1, 2) + 60
        ggb.DrawString("-", fnbig, Brushes.Black, x, 0)
        rutokakko(x + 30, 0, 1, b1, 2)
        gg.DrawImage(rutovas, 0, 15, 350, 250)
        ggb.FillRectangle(Brushes.White, 0, 0, 520, 160)
        ggb.DrawString(f1 & "-" & b1, fnbig, Brushes.Black, 0, 0)
        gg.DrawImage(rutovas, 0, 70, 350, 250)
        Label1.Text = "="
        ggb.FillRectangle(Brushes.White, 0, 0, 520, 160)
        ggb.DrawString(Form61.kota1st, fnbig, Brushes.Black, 0, 0)
        gg.DrawImage(rutovas, 0, 125, 350, 250)
        Label2.Text = "="
        PictureBox1.Image = canvas
    End Sub

    ''' <summary>
    ''' Draws (√sn) with sisu as its exponent when it is above 1 (or (-√sn) for fugoa -1), and
    ''' returns the width.
    ''' </summary>
    Public Function rutokakko(itix As Integer, itiy As Integer, fugoa As Integer, sn As String, sisu As Integer) As Integer
        If sn = "" Then
            Return 0
        End If
        g.FillRectangle(Brushes.White, 0, 0, 350, 80)
        Dim fu As Integer
        If fugoa = -1 Then
            g.DrawString("(-√", fnbig, Brushes.Black, 0, 0)
            fu = 30
        Else
            g.DrawString("(√", fnbig, Brushes.Black, 0, 0)
            fu = 0
        End If
        g.DrawString(sn, fnbig, Brushes.Black, 53 + fu, 0)
        g.DrawLine(rutopen, 58 + fu, 5, 27 * sn.Length + 73 + fu, 5)
        g.DrawString(")", fnbig, Brushes.Black, 38 + 27 * sn.Length + 32 + fu, 0)
        Dim myou As Integer
        If sisu > 1 Then
            g.DrawString(sisu.ToString, fnsisu, Brushes.Black, 38 + 27 * sn.Length + 55 + fu, 0)
            myou = 38 + 27 * sn.Length + 65 + fu
        Else
            myou = 38 + 27 * sn.Length + 45 + fu
        End If
        ggb.DrawImage(mgaa, itix, itiy)
        Return myou
    End Function
End Class
