Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

Module mdlEncryption

    Private Const STRING_DES_KEY As String = "CHANGEME"
    Private Const STRING_DES_IV As String = "CHANGEIV"

    Private ByteConverter As New ASCIIEncoding
    Private Dim mCSPKey As Byte() = ByteConverter.GetBytes(STRING_DES_KEY)
    Private Dim mCSPIV As Byte() = ByteConverter.GetBytes(STRING_DES_IV)

    Private mCSP As SymmetricAlgorithm

    Public Function DESEncryptString(ByVal strData As String) As String
        Dim strResult As String = ""
        Try
            mCSP = SetEnc(False)
            mCSP.Key = mCSPKey
            mCSP.IV = mCSPIV

            Dim encryptor As ICryptoTransform = mCSP.CreateEncryptor(mCSP.Key, mCSP.IV)
            Dim bytesIn As Byte() = Encoding.UTF8.GetBytes(strData)
            Dim msOut As MemoryStream = New MemoryStream()
            Dim csOut As New CryptoStream(msOut, encryptor, CryptoStreamMode.Write)
            csOut.Write(bytesIn, 0, bytesIn.Length)
            csOut.FlushFinalBlock()
            csOut.Close()
            strResult = Convert.ToBase64String(msOut.ToArray())
        Catch ex As Exception
        End Try

        Return (strResult)

    End Function

    Public Function DESDecryptString(ByVal strData As String) As String
        Dim strResult As String = ""
        Try
            mCSP = SetEnc(False)
            mCSP.Key = mCSPKey
            mCSP.IV = mCSPIV

            Dim Decryptor As ICryptoTransform = mCSP.CreateDecryptor(mCSP.Key, mCSP.IV)
            Dim bytesIn As Byte() = Convert.FromBase64String(strData)
            Dim msOut As MemoryStream = New MemoryStream()
            Dim csOut As New CryptoStream(msOut, Decryptor, CryptoStreamMode.Write)
            csOut.Write(bytesIn, 0, bytesIn.Length)
            csOut.FlushFinalBlock()
            csOut.Close()
            strResult = Encoding.UTF8.GetString(msOut.ToArray())
        Catch ex As Exception
        End Try

        Return (strResult)
    End Function

    Private Function SetEnc(ByVal blnTripleDES As Boolean) As SymmetricAlgorithm
        Dim alg As SymmetricAlgorithm
        Try
            If blnTripleDES = False Then
                alg = New DESCryptoServiceProvider
            Else
                alg = New TripleDESCryptoServiceProvider
            End If
        Catch ex As Exception
            alg = New DESCryptoServiceProvider
        End Try
        Return alg
    End Function

    Public Function RSAEncrypt(ByVal strData As String) As String
        Dim aBytes As Byte()
        Try
            Dim asciiEnc As New ASCIIEncoding
            Dim bytes As Byte() = asciiEnc.GetBytes(strData)
            Dim rsa As RSACryptoServiceProvider = New RSACryptoServiceProvider

            aBytes = rsa.Encrypt(bytes, False)

            RSAEncrypt = asciiEnc.GetString(aBytes)
        Catch ex As Exception
        End Try

        Return strData

    End Function

    Public Function RSADecrypt(ByVal strData As String) As String
        Dim aBytes As Byte()
        Try
            Dim asciiEnc As New ASCIIEncoding
            Dim bytes As Byte() = asciiEnc.GetBytes(strData)
            Dim rsa As RSACryptoServiceProvider = New RSACryptoServiceProvider

            aBytes = rsa.Decrypt(bytes, False)

            RSADecrypt = asciiEnc.GetString(aBytes)
        Catch ex As Exception
        End Try

        Return strData
    End Function

End Module
