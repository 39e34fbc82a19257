Option Explicit On
Option Strict On
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography


''' <summary>
''' Class to encrypt and decrypt data using default keys.
''' </summary>
''' <remarks>
''' </remarks>
Public Class Encryption
    Private TripleDes As New TripleDESCryptoServiceProvider

    ''' <summary>
    ''' Encrypts the input string
    ''' </summary>
    ''' <param name="plaintext">The string to encrypt</param>
    ''' <returns>The encrypted string</returns>
    ''' <remarks></remarks>
    Function EncryptData( _
     ByVal plaintext As String) As String

        ' Convert the plaintext string to a byte array.
        If plaintext = "" Then
            Return ""
        End If
        Dim plaintextBytes() As Byte = _
                   System.Text.Encoding.Unicode.GetBytes(plaintext)

        ' Create the stream.
        Dim ms As New System.IO.MemoryStream
        ' Create the encoder to write to the stream.
        Dim encStream As New CryptoStream(ms, _
          TripleDes.CreateEncryptor(), _
          System.Security.Cryptography.CryptoStreamMode.Write)

        ' Use the crypto stream to write the byte array to the stream.
        encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
        encStream.FlushFinalBlock()

        ' Convert the encrypted stream to a printable string.
        Return Convert.ToBase64String(ms.ToArray)

    End Function 'EncryptData


    ''' <summary>
    ''' Decrypts the Cipher Text into an actual decrypted string
    ''' </summary>
    ''' <param name="encryptedtext">The string to decrypt</param>
    ''' <returns>The decrypted string</returns>
    ''' <remarks></remarks>
    Public Function DecryptData( _
     ByVal encryptedtext As String) As String

        ' Convert the encrypted text string to a byte array.        
        If encryptedtext = "" Then
            Return ""
        End If

        Dim encryptedBytes() As Byte = _
           Convert.FromBase64String(encryptedtext)

        ' Create the stream.
        Dim ms As New System.IO.MemoryStream
        ' Create the decoder to write to the stream.
        Dim decStream As New CryptoStream(ms, _
         TripleDes.CreateDecryptor(), _
         System.Security.Cryptography.CryptoStreamMode.Write)

        ' Use the crypto stream to write the byte array to the stream.
        decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
        decStream.FlushFinalBlock()

        ' Convert the plaintext stream to a string.
        Return System.Text.Encoding.Unicode.GetString(ms.ToArray)

    End Function 'DecryptData


    ''' <summary>
    ''' Encrypts with a customized key
    ''' </summary>
    ''' <param name="PlainText"></param>
    ''' <param name="Password"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EncryptData( _
     ByVal PlainText As String, _
     ByVal Password As String) As String
        Dim S As New SymEncryption(Password)

        Return S.EncryptData(PlainText)

    End Function 'EncryptData


    ''' <summary>
    ''' Decrypts the given cipher with a customized password
    ''' </summary>
    ''' <param name="CipherText"></param>
    ''' <param name="Password"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DecryptData( _
     ByVal CipherText As String, _
     ByVal Password As String) As String

        Dim S As New SymEncryption(Password)

        Try
            DecryptData = S.DecryptData(CipherText)
        Catch ex As System.Security.Cryptography.CryptographicException
            DecryptData = ""
        End Try

    End Function 'DecryptData

End Class
