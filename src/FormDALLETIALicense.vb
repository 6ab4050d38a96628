''' <summary>
''' Checks the typed key with ValidateKey method 1, stores an accepted key, keeps it in SerialNumber
''' and closes; a refused key only sets the status text.
''' </summary>
Public Class FormDALLETIALicense

    Private Sub ButtonActivate_Click(sender As Object, e As EventArgs) Handles ButtonActivate.Click
        If ValidateKey(1, TextBoxKey.Text) Then
            storeKey(TextBoxKey.Text)
            SerialNumber = TextBoxKey.Text
            Close()
        Else
            LabelStatus.Text = "The key was refused."
        End If
    End Sub

End Class
