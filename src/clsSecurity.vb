Option Explicit On
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports CyrofenInventoryBusinessFramework

Public Class clsSecurity
    Dim mCSP As SymmetricAlgorithm
    Dim ByteConverter As New ASCIIEncoding
    Dim mCSPKey As Byte() = ByteConverter.GetBytes("KEY_HERE") 'Key consisting of 8 chars
    Dim mCSPIV As Byte() = ByteConverter.GetBytes("vp1WQb5x") 'Initialization vector

    Public Function DESEncryptString(ByVal strData As String) As String
        Dim strDesEncryptString As String = ""
        Dim abytData() As Byte
        Dim mCSPEncryptor As ICryptoTransform
        Dim objMemoryStream As MemoryStream
        Dim objCryptoStream As CryptoStream
        Try

            mCSP = Me.SetEnc(False)
            mCSP.Key = mCSPKey
            mCSP.IV = mCSPIV
            mCSPEncryptor = mCSP.CreateEncryptor(mCSP.Key, mCSP.IV)
            abytData = UTF8Encoding.UTF8.GetBytes(strData)
            objMemoryStream = New MemoryStream
            objCryptoStream = New CryptoStream(objMemoryStream, mCSPEncryptor, CryptoStreamMode.Write)
            objCryptoStream.Write(abytData, 0, abytData.Length)
            objCryptoStream.FlushFinalBlock()
            objCryptoStream.Close()
            strDesEncryptString = System.Convert.ToBase64String(objMemoryStream.ToArray())
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "DESEncryptString", g_strMachine)
        End Try
        Return strDesEncryptString
    End Function

    Public Function DESDecryptString(ByVal strData As String) As String
        Dim strDesDecryptString = ""
        Dim abytEncrypedData() As Byte
        Dim mCSPDecryptor As ICryptoTransform
        Dim objMemoryStream As MemoryStream
        Dim objCryptoStream As CryptoStream
        Try
            mCSP = Me.SetEnc(False)
            mCSP.Key = mCSPKey
            mCSP.IV = mCSPIV

            mCSPDecryptor = mCSP.CreateDecryptor(mCSP.Key, mCSP.IV)
            abytEncrypedData = System.Convert.FromBase64String(strData)
            objMemoryStream = New MemoryStream
            objCryptoStream = New CryptoStream(objMemoryStream, mCSPDecryptor, CryptoStreamMode.Write)
            objCryptoStream.Write(abytEncrypedData, 0, abytEncrypedData.Length)
            objCryptoStream.FlushFinalBlock()
            objCryptoStream.Close()
            strDesDecryptString = UTF8Encoding.UTF8.GetString(objMemoryStream.ToArray())
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "DESDecryptString", g_strMachine)
        End Try
        Return strDesDecryptString
    End Function

    Private Function SetEnc(ByVal blnTripleDES As Boolean) As SymmetricAlgorithm
        Dim mCSP As SymmetricAlgorithm
        Try
            If (blnTripleDES = False) Then
                mCSP = New DESCryptoServiceProvider()
            Else
                mCSP = New TripleDESCryptoServiceProvider()
            End If
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "SetEnc", g_strMachine)
            mCSP = New DESCryptoServiceProvider()
        End Try
        Return mCSP
    End Function


    Public Function RSAEncrypt(ByVal strData As String) As String
        Try
            Dim ByteConverter As New ASCIIEncoding
            Dim dataToEncrypt As Byte() = ByteConverter.GetBytes(strData)
            Dim encryptedData As Byte()
            Dim RSAProvider As New RSACryptoServiceProvider
            encryptedData = RSAProvider.Encrypt(dataToEncrypt, False)
            RSAEncrypt = ByteConverter.GetString(encryptedData)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "RSAEncrypt", g_strMachine)
        End Try
        Return strData
    End Function

    Public Function RSADecrypt(ByVal strData As String) As String
        Try
            Dim ByteConverter As New ASCIIEncoding
            Dim dataToDecrypt As Byte() = ByteConverter.GetBytes(strData)
            Dim decryptedData As Byte()
            Dim RSAProvider As New RSACryptoServiceProvider
            decryptedData = RSAProvider.Decrypt(dataToDecrypt, False)
            RSADecrypt = ByteConverter.GetString(decryptedData)
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "RSADecrypt", g_strMachine)
        End Try
        Return strData
    End Function

End Class
