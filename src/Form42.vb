''' <summary>
''' The record sheet: the drill stamps each problem into a 3 × 10 grid of its PictureBox1.
''' </summary>
Public Class Form42
End Class
