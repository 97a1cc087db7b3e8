''' <summary>
''' Moves the form to the desktop's top-left corner once shown.
''' </summary>
Public Class Form65

    Private Sub Form65_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.StartPosition = FormStartPosition.Manual
        Me.DesktopLocation = New Point(0, 0)
    End Sub
End Class
