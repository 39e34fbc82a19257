' Holds helpers for escaping LDAP search filter values, collecting distinguished names as strings,
' copying an ICollection into a string array, and gzip-compressing a file. The members share no
' state and can be called in any order.
Option Compare Text

Imports System.IO.Compression
Imports System.IO

Namespace App.Directory
Friend Class CompressionUtilities

#Region " Special Characters Methods "

    ' Escape LDAP Searchvalue String
    Public Function EscapeLDAPSearchvalue(ByVal Value As String) As String

        ' The backslash is replaced first so the backslashes added by the later replacements are
        ' not escaped again; "a(b*" becomes "a\28b\2a".
        Return Value.Replace("\", "\5c") _
                    .Replace("(", "\28") _
                    .Replace(")", "\29") _
                    .Replace("*", "\2a") _
                    .Replace("&", "\26")

    End Function

#End Region

#Region " StringCollection Class "

    Public Class DistinguishedNameCollection
        Inherits Specialized.StringCollection

        ' Add New DistinguishedName To Collection
        Public Overloads Sub Add(ByVal DN As String)

            MyBase.Add(DN)

        End Sub

    End Class

#End Region

#Region " ICollection To Array Conversion "

    ' Convert Collection to Array
    Public Function iCollToArray(ByVal iColl As ICollection) As String()

        ' An upper bound of Count - 1 gives exactly Count slots, and an empty collection gives a
        ' zero-length array.
        Dim Rtn(iColl.Count - 1) As String
        iColl.CopyTo(Rtn, 0)
        Return Rtn

    End Function

#End Region

#Region " File Functions "

    ' Compress File With GZip
    Public Shared Sub CompressFile(ByVal path As String)

        Using sourceFile As FileStream = File.OpenRead(path)
            ' The output sits next to the input, so "log.txt" becomes "log.txt.gz", and
            ' File.Create replaces any existing file.
            Using destinationFile As FileStream = File.Create(path & ".gz")

                Dim buffer(CInt(sourceFile.Length - 1)) As Byte
                sourceFile.Read(buffer, 0, buffer.Length)

                Dim output As New GZipStream(destinationFile, CompressionMode.Compress)

                output.Write(buffer, 0, buffer.Length)

                ' Closing the GZipStream writes out the remaining compressed data and the gzip
                ' trailer.
                output.Close()
                sourceFile.Close()
                destinationFile.Close()
            End Using
        End Using

    End Sub

#End Region

End Class
End Namespace
