''' <summary>
''' Each time it is shown, the form moves itself to the top-left corner of the desktop.
''' </summary>
Public Class Form45
    'このフォームを[配置時の設定]に固定する
    Private Sub Form45_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'このフォームの表示位置をこのフォームを使用時の表示位置に設定
        Me.StartPosition = FormStartPosition.Manual

        '用紙左上端の設定
        Me.DesktopLocation = New Point(0, 0)
    End Sub

End Class
