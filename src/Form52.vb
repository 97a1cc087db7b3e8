''' <summary>
''' The record sheet of Form51, laid out as Form22.
''' </summary>
Public Class Form52
    Inherits Form22
End Class
