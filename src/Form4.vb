''' <summary>
''' Shrinks the form to a fixed 60 by 13 pixels when it loads.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set in Load, so it overrides the designer's size.
        Me.Width = 60
        Me.Height = 13
    End Sub
End Class
