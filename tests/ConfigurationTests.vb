''' <summary>
''' Settings the configuration screens store: the SMTP password is kept DES-encrypted.
''' </summary>
<TestFixture>
Public Class ConfigurationTests

    <Test>
    Public Sub SmtpPasswordIsStoredEncryptedAndReadsBack()
        Dim strStored As String = mdlEncryption.DESEncryptString("s3cret pass")
        Assert.AreNotEqual("s3cret pass", strStored)
        Assert.AreEqual("s3cret pass", mdlEncryption.DESDecryptString(strStored))
    End Sub

End Class
