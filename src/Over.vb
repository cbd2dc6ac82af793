''' <summary>
''' A window that closes when its OK button is clicked.
''' </summary>
Public Class Over

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub
End Class
