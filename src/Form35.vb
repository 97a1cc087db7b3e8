''' <summary>
''' Only ever closed, by Form31.
''' </summary>
Public Class Form35
    Inherits Form25
End Class
