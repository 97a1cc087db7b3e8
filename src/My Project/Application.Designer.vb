Namespace My
    'ShutdownMode: the program ends when the start menu (Form1) closes.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.平方根2.Form1
        End Sub

        'Mono draws no text in a label with a 3D border (the drills' titles) unless GDI+ draws it.
        Protected Shared Shadows Function UseCompatibleTextRendering() As Boolean
            Return True
        End Function
    End Class
End Namespace
