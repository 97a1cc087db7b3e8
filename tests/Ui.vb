Imports System.Reflection
Imports 平方根2.My

''' <summary>
''' Each test starts from new forms: after it, every default instance is disposed, as Mono
''' disposes a closed form only in a message loop, which the tests don't run.
''' </summary>
Public MustInherit Class FormsTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In GetType(MyProject.MyForms).GetProperties()
            p.SetValue(MyProject.Forms, Nothing)
        Next
    End Sub
End Class

''' <summary>
''' What a learner does that a control has no public method for, and what a test reads off a
''' picture.
''' </summary>
Module Ui
    ''' <summary>
    ''' Shows new problems in a drill, as its 次の問題 (Button1) does, until one fits.
    ''' </summary>
    Sub NextProblemUntil(drill As Form, fits As Func(Of Boolean))
        drill.Show()
        Dim button1 = CType(drill.Controls("Button1"), Button)
        Do
            button1.Show()
            button1.PerformClick()
        Loop Until fits()
    End Sub

    ''' <summary>
    ''' Clicks a control that has no PerformClick, such as a label.
    ''' </summary>
    Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Types text into a box key by key: a character its KeyPress handlers refuse is not added.
    ''' </summary>
    Sub Type(box As TextBox, text As String)
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each c As Char In text
            Dim e As New KeyPressEventArgs(c)
            onKeyPress.Invoke(box, {e})
            If Not e.Handled Then box.Text &= c
        Next
    End Sub

    ''' <summary>
    ''' Presses a key in a control, as far as its KeyDown handlers go.
    ''' </summary>
    Sub Press(control As Control, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>
    ''' True when the rectangle holds an opaque dark pixel: something is drawn there.
    ''' </summary>
    Function HasInk(image As Image, x As Integer, y As Integer, width As Integer, height As Integer) As Boolean
        Dim bmp As New Bitmap(image)
        For i As Integer = x To x + width - 1
            For j As Integer = y To y + height - 1
                Dim c As Color = bmp.GetPixel(i, j)
                If c.A > 128 AndAlso c.GetBrightness() < 0.5 Then Return True
            Next
        Next
        Return False
    End Function
End Module
