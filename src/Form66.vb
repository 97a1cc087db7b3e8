''' <summary>
''' Only ever closed, by Form41 and Form51.
''' </summary>
Public Class Form66
    Inherits Form25
End Class
