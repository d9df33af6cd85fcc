Imports System.Security.Cryptography
Imports LDT
Imports Xunit

Public Class Simple3DesTests
    <Fact>
    Public Sub TextComesBackOnlyUnderItsOwnKey()
        Dim cipherText As String = New Simple3Des("first key").EncryptData("SerialNbr=AB-1234")

        ' Equality would mean the text passed through unencrypted.
        Assert.NotEqual("SerialNbr=AB-1234", cipherText)
        Assert.Equal("SerialNbr=AB-1234", New Simple3Des("first key").DecryptData(cipherText))
        ' Decrypting under another key is expected to throw CryptographicException rather than
        ' return altered text.
        Assert.Throws(Of CryptographicException)(Function() New Simple3Des("second key").DecryptData(cipherText))
    End Sub
End Class
