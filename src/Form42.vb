''' <summary>
''' The record sheet of Form41, laid out as Form22.
''' </summary>
Public Class Form42
    Inherits Form22
End Class
