' Reads attribute values from directory objects and writes the agent's log header and log
' directory. WriteLogFileHeader and the two readers report through LogToFile, and the readers add
' detail only when DebugMode or Settings.Verbose is set. LDAPValue2 reads from a live
' DirectoryEntry, while LDAPValue reads from a SearchResult and opens the entry only when the
' result lacks the value. Both readers lowercase the requested name and then match a few fixed
' pseudo-names (GUIDSAFE, PATH, NAME and others) before treating it as an ordinary attribute. Text
' comparison mode makes every "=" and Select Case string match here case-insensitive.
Option Compare Text

Imports SOLVERIXCommon
Imports SOLVERIXCommon.Common

Imports System.DirectoryServices
Imports System.Xml
Imports System.Security.Cryptography

Imports System.IO

Imports Norrivo.Common
Partial Public Class Agent

#Region " Events"

#End Region

#Region " Variablen"

#End Region

#Region " Eigenschaften"
#End Region

#Region " Public Sub "

    Public Sub WriteLogFileHeader()
        Dim strVersion As String

        ' The log file name is only written when Verbose is set.
        If Settings.Verbose Then
            LogToFile("Logdatei: " & _currentLogFile)
        End If

        ' Version is written as application version/agent assembly version.
        strVersion = My.Application.Info.Version.ToString
        strVersion = strVersion & "/" & Me.GetType().Assembly.GetName().Version.ToString

        LogToFile("")
        LogToFile(Settings.Name & " - " & FormatDateTime(Now))
        LogToFile("SCRIPT INFORMATION")
        LogToFile(My.Application.Info.ProductName & " - Kennung: " & Settings.UniqueId & " - Änderungen übernehmen: " & CStr(Settings.CommitChanges) & " - Synchronisationstyp: " & Settings.SynchronisationType.ToString)
        LogToFile("Copyright: " & My.Application.Info.Copyright & " - Version: " & strVersion & " - Hersteller: " & My.Application.Info.CompanyName)
        LogToFile("")

    End Sub

    ''' <summary>
    ''' Settings.LogFilePath overrides the project path unless it is empty or starts with "\". A
    ''' value such as "D:\Logs" is returned unchanged.
    ''' </summary>
    Public Function DetermineLogFileDirectory(ByVal SynchronisationProject As SynchronisationProject) As String
        Dim strExportDir As String

        strExportDir = Settings.LogFilePath

        ' With no configured path and project Path "C:\Sync" with CreateProjectFolder set, the
        ' result is "C:\Sync\" plus the escaped project name. With an empty Path, the project
        ' folder is skipped and the empty Path is returned.
        If strExportDir = "" Then
            If SynchronisationProject.CreateProjectFolder _
            And SynchronisationProject.Path <> "" Then
                strExportDir = SynchronisationProject.Path & "\" & EscapeFileName(SynchronisationProject.Name)
            Else
                strExportDir = SynchronisationProject.Path
            End If
        ElseIf Left(strExportDir, 1) = "\" Then
            If SynchronisationProject.CreateProjectFolder _
            And SynchronisationProject.Path <> "" Then
                strExportDir = SynchronisationProject.Path & "\" & EscapeFileName(SynchronisationProject.Name) & strExportDir
            Else
                strExportDir = SynchronisationProject.Path & strExportDir
            End If
        End If

        Return strExportDir
    End Function

#End Region

#Region " Public Function "

    ''' <summary>
    ''' GUIDSAFE, PATH, SCHEMA.NAME, NAME and PARENT.PATH come from DirectoryEntry members instead
    ''' of the property cache. Any other name is read through obj.Properties.
    ''' </summary>
    Public Function LDAPValue2(ByVal obj As System.DirectoryServices.DirectoryEntry,
                            ByVal PropertyName As String) As Object

        If DebugMode Then
            LogToFile("Lese Propertyname " & PropertyName & " von " & obj.Path)
        End If

        ' Lowercasing here means the destination map lookup and the property read both use the
        ' lowercase name. UCase in the Select only serves the literal case labels.
        PropertyName = LCase(PropertyName)

        '
        'Objekte auswerten
        '

        Try
            Select Case UCase(PropertyName)
                Case "GUIDSAFE"
                    Return obj.NativeGuid
                Case "PATH"
                    Return obj.Path
                Case "SCHEMA.NAME"
                    Return obj.SchemaClassName
                Case "NAME"
                    Return obj.Name
                Case "PARENT.PATH"
                    Return obj.Parent.Path
                Case Else
                    If Not obj.Properties.Contains(PropertyName) Then

                        ' A name in the destination attribute map is not refreshed from the
                        ' directory, so only what is already in the cache is read.
                        If _destinationAttributeMap.ContainsValue(PropertyName) Then

                            If DebugMode Then
                                LogToFile("Lese Propertyname (NotInsertedProperty.ContainsValue) " & PropertyName & " von " & obj.Path)
                            End If

                        Else

                            If Me.DebugMode Then
                                LogToFile("Lese Propertyname (NACH Dem NotInsertedProperty) " & PropertyName & " von " & obj.Path)
                            End If

                            ' Loads only this one attribute into the entry's cache so the read
                            ' below can see it. Any other name not yet cached would otherwise not
                            ' be found.
                            obj.RefreshCache(New String() {PropertyName})

                        End If

                    End If

                    '
                    'Standartfall
                    '
                    Return obj.Properties(PropertyName).Value
            End Select
        Catch ex As Exception
            ' Errors are only logged when Verbose is set; the result is Nothing either
            ' way.
            If Settings.Verbose = True Then
                LogToFile("Fehler beim Lesen der Eigenschaft " & PropertyName & ": " & ex.GetType.ToString & " " & ex.Message & " Es wird kein Wert zurückgegeben.")
            End If
            ' Assigning the function name and leaving the Catch makes the function return Nothing.
            ' Callers cannot tell a failed read from an absent value.
            LDAPValue2 = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Prefers the values already held in the SearchResult. It opens the DirectoryEntry
    ''' (obj.GetDirectoryEntry) only for parent paths, for fallbacks and for attributes missing from
    ''' the result that are not in the source map.
    ''' </summary>
    Public Function LDAPValue(ByVal obj As System.DirectoryServices.SearchResult,
                              ByVal PropertyName As String) As Object
        Dim objResult As Object = Nothing
        Dim sGuid As String
        Dim guidBytes As Byte()
        Dim values() As Object

        PropertyName = LCase(PropertyName)

        If DebugMode Then
            LogToFile("Lese Propertyname " & PropertyName & " von " & obj.Path)
        End If

        Try

            Select Case UCase(PropertyName)
                Case "GUIDSAFE"

                    ' Builds GUIDSAFE as uppercase hex with two digits per byte, in stored byte
                    ' order. For example, bytes 0A FF become "0AFF", and a 16-byte objectGUID
                    ' becomes 32 characters.
                    If obj.Properties.Contains(LCase("objectGUID")) Then
                        sGuid = ""
                        guidBytes = DirectCast(obj.Properties(LCase("objectGUID"))(0), Byte())
                        For Each guidByte As Byte In guidBytes
                            sGuid = sGuid & guidByte.ToString("X2")
                        Next
                        objResult = sGuid
                    Else
                        If DebugMode Then
                            LogToFile("Lese Propertyname (NativeGuid) " & PropertyName & " von " & obj.Path)
                        End If
                        objResult = obj.GetDirectoryEntry().NativeGuid
                    End If

                Case "PATH"

                    Return obj.Path

                Case "PARENT.PATH"
                    '
                    'Übergeordneten Path zurückgegeben
                    '
                    Return obj.GetDirectoryEntry().Parent.Path

                Case "PARENT.DN"

                    ' PARENT.DN converts the parent's ADsPath with ConvertPathToDN, so the same
                    ' entry lookup as PARENT.PATH is needed.
                    Return ConvertPathToDN(obj.GetDirectoryEntry().Parent.Path)

                Case "SCHEMA.NAME"

                    If obj.Properties.Contains(LCase("objectClass")) Then
                        ' Takes the last objectClass value as the schema name. For the values top,
                        ' person, organizationalPerson and user, the result is "user".
                        objResult = obj.Properties(LCase("objectClass"))(obj.Properties(LCase("objectClass")).Count - 1)
                    Else
                        If DebugMode Then
                            LogToFile("Lese Propertyname (SchemaClassName) " & PropertyName & " von " & obj.Path)
                        End If
                        objResult = obj.GetDirectoryEntry().SchemaClassName
                    End If

                Case "NAME"

                    ' PropertyName is already lowercase here, so this test and the indexer use the
                    ' same key.
                    If obj.Properties.Contains(LCase(PropertyName)) Then
                        objResult = obj.Properties(PropertyName)(0)
                    Else
                        If DebugMode Then
                            LogToFile("Lese Propertyname (Name) " & PropertyName & " von " & obj.Path)
                        End If
                        objResult = obj.GetDirectoryEntry().Name
                    End If

                Case Else

                    ' The three branches cover every case. A name in neither the source attribute map
                    ' nor the result is read from the directory entry. A name in that map but missing
                    ' from the result returns Nothing. Anything present in the result is read from
                    ' it.
                    If Not _sourceAttributeMap.ContainsValue(PropertyName) And Not obj.Properties.Contains(PropertyName) Then
                        Return GetAllAttributeValues(obj.GetDirectoryEntry(), PropertyName)
                    ElseIf _sourceAttributeMap.ContainsValue(PropertyName) And Not obj.Properties.Contains(PropertyName) Then
                        If DebugMode Then
                            LogToFile("Lese Propertyname (NACH Dem NotInsertedProperty) " & PropertyName & " von " & obj.Path)
                        End If
                        Return Nothing
                    Else
                        '
                        'Standartfall
                        '
                        If obj.Properties(PropertyName).Count = 1 Then
                            objResult = obj.Properties(PropertyName)(0)
                        ElseIf obj.Properties(PropertyName).Count >= 999 Then
                            If DebugMode Then
                                LogToFile("Lese alle Werte von " & PropertyName)
                            End If
                            objResult = GetAllAttributeValues(obj.GetDirectoryEntry(), PropertyName)
                            If DebugMode Then
                                LogToFile("Anzahl gelesener Werte: " & CStr(objResult.Count) & ".")
                            End If
                        ElseIf obj.Properties(PropertyName).Count > 1 Then
                            ' Between 2 and 998 values, the values are copied into a new Object
                            ' array sized to the count. For example, 3 values give values(0..2).
                            ReDim values(obj.Properties(PropertyName).Count - 1)
                            obj.Properties(PropertyName).CopyTo(values, 0)
                            objResult = values
                        ElseIf obj.Properties(PropertyName).Count = 0 Then
                            ' An attribute that is present but has no values yields Nothing, the
                            ' same as a missing one.
                            objResult = Nothing
                        End If
                    End If

            End Select

            Return objResult

        Catch ex As Exception
            ' Errors are only logged when Verbose is set; the result is Nothing either
            ' way.
            If Settings.Verbose = True Then
                LogToFile("Fehler beim Lesen der Eigenschaft " & PropertyName & ": " & ex.GetType.ToString & " " & ex.Message & " Es wird kein Wert zurückgegeben.")
            End If
            ' As in LDAPValue2, any exception, including a failed entry bind or a failed cast of
            ' objectGUID, ends in a Nothing result.
            LDAPValue = Nothing
        End Try

    End Function

#End Region
End Class
