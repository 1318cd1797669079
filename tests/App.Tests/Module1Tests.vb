Public Class Module1Tests
    <Fact>
    Public Sub Krypt_IsUndoneByDekrypt()
        ' Longer than the key, so the key repeats; "ü" plus "z" passes 255 and wraps.
        Dim secret = Outlook.Module1.krypt("Kennwort für", "xyz")
        Assert.NotEqual("Kennwort für", secret)
        Assert.Equal(Chr(Asc("K") + Asc("x")), secret.Substring(0, 1))
        Assert.Equal("Kennwort für", Outlook.Module1.dekrypt(secret, "xyz"))
    End Sub
End Class
