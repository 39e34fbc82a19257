Option Explicit On
Option Strict On
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Linkable symmetric encryption class for da.NET
''' </summary>
''' <remarks>
''' </remarks>
Public NotInheritable Class SymEncryption
    Private TripleDes As New TripleDESCryptoServiceProvider
    ' Defines the length, in bytes,   
    ' of the key used for encryption.        
    ' Takes the initialization key and returns a key of the correct length.
    ' Obviously different initialization keys will give different return keys. If a shorter key is needed
    ' then the leftmost bytes are used.
    Private Function TruncateHash( _
     ByVal key As String, _
     ByVal length As Integer) As Byte()

        Dim sha1 As New SHA1CryptoServiceProvider

        ' Hash the key.  
        Dim keyBytes() As Byte = _
             System.Text.Encoding.Unicode.GetBytes(key)
        Dim hash() As Byte = sha1.ComputeHash(keyBytes)

        ' Truncate or pad the hash.  
        ReDim Preserve hash(length - 1)
        Return hash
    End Function 'TruncateHash   


    ''' <summary>
    ''' Constructor, initializes encryption key with given string.
    ''' </summary>
    ''' <param name="key">A string that can be used to generate an encryption key.</param>
    ''' <remarks></remarks>
    Sub New(ByVal key As String)

        ' Initialize the crypto provider.
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)

    End Sub

    ''' <summary>
    ''' Encrypts the input string given the initialized key value.
    ''' </summary>
    ''' <param name="plaintext">The string to encrypt</param>
    ''' <returns>The encrypted string</returns>
    ''' <remarks>Performs the following steps:
    ''' --Convert the input string into an array of bytes
    ''' --Create a memory stream to hold the output
    ''' --Create an encryption stream over the memory stream
    ''' --Create an encryptor
    ''' --Encrypt the input stream into the output
    ''' --Convert the output stream to a printable Base64 string
    ''' </remarks>
    Function EncryptData( _
     ByVal plaintext As String) As String

        ' Convert plain text to a byte array.
        Dim plaintextBytes() As Byte = _
                   System.Text.Encoding.Unicode.GetBytes(plaintext)

        ' Create the stream.
        ' Create the encoder to write to the stream.
        Dim ms As New System.IO.MemoryStream
        Dim encStream As New CryptoStream(ms, _
          TripleDes.CreateEncryptor(), _
          System.Security.Cryptography.CryptoStreamMode.Write)

        ' Use the crypto stream to write the byte array to the stream.
        encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
        encStream.FlushFinalBlock()

        ' Convert the encrypted stream to a printable Base64 string.
        Return Convert.ToBase64String(ms.ToArray)

    End Function 'EncryptData


    ''' <summary>
    ''' Decrypts the given cipher text, given the initialized key value.
    ''' </summary>
    ''' <param name="encryptedtext">The string to decrypt</param>
    ''' <returns>The decrypted string</returns>
    ''' <remarks>Performs the following steps:
    '''  --Converts the Base64 text into a stream of bytes
    '''  --Creates an output stream to hold the decoded bytes 
    '''  --Creates the Decryption stream over the output stream
    '''  --Creates a Decryptor
    '''  --Decrypts the incoming bytes into the output stream
    '''  --Converts the decrypted to a printable string
    ''' </remarks>
    Public Function DecryptData( _
     ByVal encryptedtext As String) As String


        ' Convert the base64 encoded text string to a byte array.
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

End Class
