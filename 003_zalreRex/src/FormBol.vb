''' <summary>
''' Two-option dialog for Run's BOOLEAN format; both buttons close it and Run maps the resulting
''' DialogResult.
''' </summary>
Public Class FormBol


    Private Sub btnZuruck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZuruck.Click
        Me.Close()
    End Sub

    Private Sub btnWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWeiter.Click
        Me.Close()
    End Sub
End Class
