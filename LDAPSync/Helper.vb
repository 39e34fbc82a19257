' Holds small standalone utilities with no shared state: escaping text for LDAP search filters,
' copying a collection into a string array, gzip-compressing a file, and a string collection for
' DNs.
Option Compare Text

Imports System.IO
Imports System.IO.Compression
Imports System.Collections.Specialized

Friend Class Helper

    Public Function EscapeLDAPSearchvalue(ByVal Value As String) As String
        ' The backslash is replaced first so the backslashes added by the later replacements are
        ' not escaped again; for example, "a*(b" becomes "a\2a\28b".
        Return Value.Replace("\", "\5c").Replace("/", "\2f").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29")
    End Function

    Public Function iCollToArray(ByVal iColl As ICollection) As String()
        ' The upper bound is Count - 1, so an empty collection yields a zero-length array.
        Dim result(iColl.Count - 1) As String
        iColl.CopyTo(result, 0)
        Return result
    End Function

    Public Shared Sub CompressFile(ByVal path As String)
        Dim buffer As Byte()
        Dim gzip As GZipStream
        Using source As FileStream = File.OpenRead(path)
            ' File.Create overwrites any existing "<path>.gz".
            Using target As FileStream = File.Create(path & ".gz")
                ' The whole file is read into memory; CInt throws OverflowException if the length
                ' exceeds Integer.MaxValue.
                buffer = New Byte(CInt(source.Length) - 1) {}
                source.Read(buffer, 0, buffer.Length)
                gzip = New GZipStream(target, CompressionMode.Compress)
                gzip.Write(buffer, 0, buffer.Length)
                ' Closing the gzip stream writes the final compressed block.
                gzip.Close()
                source.Close()
                target.Close()
            End Using
        End Using
    End Sub

    Public Class DNList
        Inherits StringCollection

        Public Shadows Sub Add(ByVal DN As String)
            MyBase.Add(DN)
        End Sub
    End Class

End Class
