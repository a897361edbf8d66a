Public Class box

    Private Sub box_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'propongo il titolo che Form1 ha messo in titst prima di ShowDialog
        TextBox1.Text = titst
    End Sub

    Private Sub box_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'restituisco a Form1 il titolo scritto (vuoto = non salvare)
        titst = TextBox1.Text
    End Sub

End Class
