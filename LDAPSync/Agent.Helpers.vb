' Helper methods of the partial Agent class. They read every value of a directory attribute, strip
' characters from file names and RDN values, render byte arrays as hex, and compare attribute
' values either in order or as sets. Option Compare Text makes the late-bound <> comparison in
' BinaryCompare ignore case.
Option Compare Text
Imports System.DirectoryServices

Partial Public Class Agent
#Region "Helper"

#Region "Directory"
    ''' <summary>
    ''' Returns all values of one attribute. If the cached collection holds fewer than 1000 values,
    ''' it is copied and returned as it is. Otherwise the attribute is reloaded in windows of
    ''' stepWidth values through the ";range=low-high" syntax, and each window is appended until the
    ''' server signals the end of the values.
    ''' </summary>
    Protected Function GetAllAttributeValues(ByVal entry As DirectoryEntry, ByVal attributeName As String) As ArrayList
        Dim ret As ArrayList
        Dim rangedCollection As PropertyValueCollection
        Dim rangedRetrieval As String
        Dim previousHighIndex As Integer
        Dim newHighIndex As Integer
        Dim currentRange As PropertyValueCollection
        Dim value As Object
        Dim stepWidth As Integer
        Dim rangeEndError As Integer
        Dim currentStepCount As Integer

        stepWidth = 1000
        rangeEndError = -2147016672
        ' Loads only this one attribute, not the whole object, when it is not yet cached, so the
        ' count below sees its values.
        If Not entry.Properties.Contains(attributeName) Then
            If Me.DebugMode Then
                Me.LogToFile("Attribute is not in the property cache, refreshing attribute " & attributeName & " of object " & entry.Path)
            End If
            entry.RefreshCache(New String() {attributeName})
        End If
        rangedCollection = entry.Properties(attributeName)
        ' A count below stepWidth is taken as the complete value set. A larger server-side set is
        ' truncated in the plain read and needs the ranged loop.
        If rangedCollection.Count < 1000 Then
            ret = New ArrayList(rangedCollection.Count)
            For Each value In rangedCollection
                ret.Add(value)
            Next
            ret.TrimToSize()
            Return ret
        End If

        ret = New ArrayList(1000)
        ' The loop ends when RefreshCache reports the range past the last value (rangeEndError,
        ' 0x80072020); any other error is passed on rather than returning part of the values.
        Do While (True)
            ' Worked values: step 0 requests "member;range=0-999" and step 2 requests
            ' "member;range=2000-2999". Windows are contiguous and never overlap.
            previousHighIndex = currentStepCount * stepWidth
            newHighIndex = ((currentStepCount + 1) * stepWidth) - 1
            rangedRetrieval = [String].Format("{0};range={1}-{2}", attributeName, previousHighIndex, newHighIndex)
            Try
                entry.RefreshCache((New String() {rangedRetrieval}))
            Catch ex As System.Runtime.InteropServices.COMException When ex.ErrorCode = rangeEndError
                Exit Do
            End Try
            currentRange = entry.Properties(attributeName)
            For Each value In currentRange
                ret.Add(value)
            Next
            ' A server or provider without ranged retrieval (Mono's) leaves the plain read in place,
            ' and that read held every value.
            If currentRange Is rangedCollection Then Exit Do
            currentStepCount = currentStepCount + 1
            ' Capacity grows by one window per pass, so a full next window is appended without
            ' repeated reallocation.
            ret.Capacity += stepWidth
        Loop

        ret.TrimToSize()
        Return ret
    End Function
#End Region

#Region "general"
    ''' <summary>
    ''' Removes, rather than escapes, each of the nine characters \ / : * ? " &lt; &gt; |, for
    ''' example "a:b?.txt" becomes "ab.txt". The result may be empty if the name held only these
    ''' characters.
    ''' </summary>
    Public Function EscapeFileName(ByVal fileName As String) As String
        Dim resVar As String
        Dim invalidChars As String
        Dim strTemp As String
        Dim charCounter As Integer
        Dim currentChar As String
        Dim invalidCharCount As Integer
        invalidChars = "\/:*?""<>|"
        resVar = fileName
        strTemp = invalidChars
        charCounter = 0
        invalidCharCount = Len(strTemp)
        While (charCounter < invalidCharCount)
            currentChar = CStr(strTemp.Chars(charCounter))
            resVar = Replace(resVar, currentChar, "")
            charCounter = charCounter + 1
        End While
        EscapeFileName = resVar
    End Function

    ''' <summary>
    ''' Each byte is formatted with "X", which does not pad to two digits. {1, 171} gives "1AB", so
    ''' the text cannot always be split back into bytes.
    ''' </summary>
    Public Shared Function ByteArrayToString(ByVal ByteArray() As Byte) As String
        Dim resVar As String
        Dim charCounter As Integer
        Dim currentByte As Byte

        resVar = ""
        While (charCounter < ByteArray.Length)
            currentByte = ByteArray(charCounter)
            resVar = resVar + currentByte.ToString("X")
            charCounter += 1
        End While
        ByteArrayToString = resVar
    End Function

    ''' <summary>
    ''' Turns an attribute value into text for a relative distinguished name. It removes the DN
    ''' special characters " + , \ &lt; &gt; ; # outright instead of backslash-escaping them.
    ''' </summary>
    Public Function EscapeRDN(ByVal DNPart As Object) As String
        Dim resVar As String
        ' A multi-valued attribute gives an array; its first value names the object.
        If IsArray(DNPart) Then
            DNPart = DNPart(0)
        End If
        resVar = DNPart
        resVar = Replace(resVar, """", "")
        resVar = Replace(resVar, "+", "")
        resVar = Replace(resVar, ",", "")
        resVar = resVar.Replace("\", "")
        resVar = Replace(resVar, "<", "")
        resVar = resVar.Replace(">", "")
        resVar = Replace(resVar, ";", "")
        resVar = Replace(resVar, "#", "")
        ' A value that still begins with a space gets one more space in front of it.
        If resVar.StartsWith(" ") Then
            resVar = " " & resVar
        End If
        ' Logs only when stripping changed the value in a way other than letter case.
        If ((Me.DebugMode) And (Not String.Compare(resVar, DNPart.ToString, True) = 0)) Then
            Me.LogToFile("Escaped RDN " & DNPart.ToString & " to " & resVar)
        End If
        EscapeRDN = resVar
    End Function

    ''' <summary>
    ''' Order-sensitive comparison. One side Nothing and the other not gives False, and scalars are
    ''' wrapped as one-element string arrays. Equal lengths are then required, and each element is
    ''' compared at the same index. {"a","b"} vs {"b","a"} is False, while "A" vs "a" is True
    ''' because of Option Compare Text.
    ''' </summary>
    Public Function BinaryCompare(ByVal SourceArray As Object, ByVal TargetArray As Object) As Boolean
        Dim Index As Integer
        Dim wrapped() As String
        Dim intArrayLength As Integer

        If SourceArray Is Nothing And Not (TargetArray Is Nothing) Or TargetArray Is Nothing And Not (SourceArray Is Nothing) Then
            Return False
        End If
        If Not IsArray(SourceArray) Then
            ReDim wrapped(0)
            wrapped(0) = CStr(SourceArray)
            SourceArray = wrapped
        End If
        If Not IsArray(TargetArray) Then
            ReDim wrapped(0)
            wrapped(0) = CStr(TargetArray)
            TargetArray = wrapped
        End If
        If SourceArray.Length <> TargetArray.Length Then
            Return False
        End If

        intArrayLength = CInt(SourceArray.Length - 1)
        Index = 0
        While Index <= intArrayLength
            If SourceArray(Index) <> TargetArray(Index) Then
                Return False
            End If
            Index = Index + 1
        End While
        Return True
    End Function

    ''' <summary>
    ''' Set comparison that ignores order and repeats. {"a","b","a"} vs {"b","a"} is True. Hashtable
    ''' keys use their own equality, so "A" and "a" count as different values here, unlike in
    ''' BinaryCompare.
    ''' </summary>
    Public Function ArraysAreEqual(ByVal SourceArray As Object, ByVal TargetArray As Object) As Boolean
        Dim SourceIndex As Object
        Dim TargetIndex As Object
        Dim SourceTable As Hashtable
        Dim TargetTable As Hashtable
        Dim TargetRunner As Object
        Dim sourceDuplicate As ArgumentException
        Dim SourceRunner As Object
        Dim targetDuplicate As ArgumentException

        Try
            If SourceArray Is Nothing And Not (TargetArray Is Nothing) Or TargetArray Is Nothing And Not (SourceArray Is Nothing) Then
                Return False
            Else
                If Not IsArray(SourceArray) Then
                    SourceArray = New String() {CStr(SourceArray)}
                End If
                If Not IsArray(TargetArray) Then
                    TargetArray = New String() {CStr(TargetArray)}
                End If

                SourceTable = New Hashtable
                TargetTable = New Hashtable
                For SourceIndex = LBound(SourceArray) To UBound(SourceArray)
                    Try
                        SourceTable.Add(SourceArray(SourceIndex), SourceArray(SourceIndex))
                    Catch sourceDuplicate
                        If Me.Settings.Verbose Then
                            Me.LogToFile("ArraysAreEqual Source " & SourceArray(SourceIndex) & " occurs more than once and is compared only once")
                        End If
                    End Try
                Next
                For TargetIndex = LBound(TargetArray) To UBound(TargetArray)
                    Try
                        TargetTable.Add(TargetArray(TargetIndex), TargetArray(TargetIndex))
                    Catch targetDuplicate
                        If Me.Settings.Verbose Then
                            Me.LogToFile("ArraysAreEqual Target " & TargetArray(TargetIndex) & " occurs more than once and is compared only once")
                        End If
                    End Try
                Next
                ' Starts True and can only be cleared. Both loops run to the end without exiting
                ' early, checking each source value in the target set and each target value in the
                ' source set.
                ArraysAreEqual = True
                For SourceRunner = LBound(SourceArray) To UBound(SourceArray)
                    If Not TargetTable.ContainsKey(SourceArray(SourceRunner)) Then
                        ArraysAreEqual = False
                    End If
                Next
                For TargetRunner = LBound(TargetArray) To UBound(TargetArray)
                    If Not SourceTable.ContainsKey(TargetArray(TargetRunner)) Then
                        ArraysAreEqual = False
                    End If
                Next
                Return ArraysAreEqual
            End If
        Catch
            Return False
        End Try

    End Function

#End Region

#End Region

End Class
