''' <summary>
''' Only ever closed, by Form21.
''' </summary>
Public Class Form25
End Class
