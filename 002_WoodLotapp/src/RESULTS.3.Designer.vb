Partial Class RESULTS
    Private Sub InitializeComponent()
    End Sub
End Class
