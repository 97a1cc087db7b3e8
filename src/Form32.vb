''' <summary>
''' The record sheet of Form31, laid out as Form22.
''' </summary>
Public Class Form32
    Inherits Form22
End Class
