Public Class Form2


    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the splash above other windows while the program starts.
        Me.TopMost = True
    End Sub
End Class
