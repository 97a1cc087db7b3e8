''' <summary>
''' The record sheet of Form61, laid out as Form22.
''' </summary>
Public Class Form62
    Inherits Form22
End Class
