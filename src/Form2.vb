Public Class Form2


    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the splash above other windows while the program starts.
        Me.TopMost = True
    End Sub

    Private Sub Form2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Starts the Quick Link program and keeps the splash painted above it while it opens.
        Process.Start(IO.Path.Combine(Application.StartupPath, "QuickLink.exe"))
        msecDelay(3000)
        Me.Close()
    End Sub
End Class
