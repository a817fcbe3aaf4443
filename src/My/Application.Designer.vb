Namespace My

    ' The compiler writes Sub Main for MyType WindowsForms; the main form is the default
    ' instance of Form1, whose boxes Form3 reads and writes through Form1.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.pcr1.Form1
        End Sub
    End Class
End Namespace
