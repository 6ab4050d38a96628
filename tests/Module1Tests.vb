' One class, so that the tests that touch the registry run one after another.
Public Class Module1Tests

    <Fact>
    Sub DialogSaysRefusedKeyWasRefusedAndStoresNothing()
        ' A refused key must leave the form open with the refusal text and write nothing to the
        ' registry.
        Using form As New FormDALLETIALicense()
            form.Show()
            form.TextBoxKey.Text = "ABC-123"
            form.ButtonActivate.PerformClick()
            Assert.Equal("The key was refused.", form.LabelStatus.Text)
            Assert.True(form.Visible)
        End Using
        Assert.False(Module1.checkRegKey())
    End Sub

    <Fact>
    Sub StoredKeyIsReadBackFromRegistry()
        Try
            Module1.storeKey("ABC-123 xyz~")
            ' Clearing SerialNumber first means the next assertions show that checkRegKey reloaded
            ' the value.
            Module1.SerialNumber = ""
            Assert.True(Module1.checkRegKey())
            Assert.Equal("ABC-123 xyz~", Module1.SerialNumber)
        Finally
            ' Removing the subkey tree leaves no stored key for the other tests.
            Registry.CurrentUser.DeleteSubKeyTree("Software\\Fabrikam Labs\\DALLETIA")
            Module1.SerialNumber = ""
        End Try
    End Sub

    <Fact>
    Sub ValidateKeyRefusesKeyWithBothMethods()
        Assert.False(Module1.ValidateKey(1, "ABC-123"))
        Assert.False(Module1.ValidateKey(2, "ABC-123"))
    End Sub

End Class
