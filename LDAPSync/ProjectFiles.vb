' Loads and saves synchronisation projects as XML, either plain or run through an encryption
' helper, and also offers event-log output and a helper that trims a directory path down to a
' distinguished-name part. SaveProject and LoadProject choose the format by the same file-name
' suffix test, so a file written by one is read back the same way by the other. SaveProject stamps
' every synchronisation with the running version, which is what LoadProject compares on an
' encrypted load. Option Compare Text makes the = string comparisons below case-insensitive, but
' not the EndsWith, StartsWith or IndexOf calls.
Option Compare Text

Imports System.Xml
Imports System.Xml.Serialization
Imports SelviVel.NetredirectCommon

Public Module ProjectFiles
    Public MaxObjectsLicensed As Integer = 0
    Public objectHandled As Integer

    ''' <summary>
    ''' Writes under the application title as event source; if that source is not yet registered,
    ''' the framework tries to create it, which needs sufficient rights.
    ''' </summary>
    Public Sub LogToEvent(ByVal Message As String, ByVal Type As EventLogEntryType)
        EventLog.WriteEntry(My.Application.Info.Title, Message, Type)
    End Sub

    ''' <summary>
    ''' Gibt den DN aus einem Pfad eines Verzeichnisdienstes zurück
    ''' </summary>
    Public Function GetDNFromPath(ByVal Path As String) As String
        Dim strDN As String

        strDN = Path

        ' The prefixes are compared without regard to case, as the lowered path is.
        If Not strDN.ToLower.Contains(_LDAP.ToLower) Then
            Return ""
        End If

        ' Each prefix is stripped at most once and in this order, so the later tests see what
        ' remains after the earlier ones.
        If strDN.ToLower.StartsWith(_LDAP.ToLower) Then
            strDN = strDN.Substring(_LDAP.Length)
        End If

        If strDN.ToLower.StartsWith(_ADSPATH1.ToLower) Then
            strDN = strDN.Substring(_ADSPATH1.Length)
        End If

        If strDN.ToLower.StartsWith(_ADSPATH2.ToLower) Then
            strDN = strDN.Substring(_ADSPATH2.Length)
        End If

        ' Only one leading "cn=" or "ou=" is removed, not the name that follows it.
        If strDN.ToLower.StartsWith("cn=") Then
            strDN = strDN.Substring("cn=".Length)
        End If

        If strDN.ToLower.StartsWith("ou=") Then
            strDN = strDN.Substring("ou=".Length)
        End If

        ' If the remainder is "Users,dc=x,dc=y", ",dc=" is at 5 and ",ou=" is missing (-1), so the
        ' first component is dropped, giving "dc=x,dc=y"; for "Users,ou=Sales,dc=x", 14 > 5 gives
        ' "ou=Sales,dc=x". Both indexes are -1 when neither text occurs, and nothing is dropped.
        If strDN.IndexOf(",dc=") > strDN.IndexOf(",ou=") Then
            strDN = strDN.Substring(strDN.IndexOf(",") + 1)
        End If

        Return strDN
    End Function

#Region "XML Project"
    ''' <summary>
    ''' Loads a project, treating names ending in "-NR.xml", "-FS.xml" or ".adsp" as plain XML, as SaveProject
    ''' writes them. Throws when the stored version or application is not accepted, unless override is set.
    ''' </summary>
    Public Function LoadProject(ByVal strFileName As String, Optional ByVal override As Boolean = False, Optional ByVal validVersions As String() = Nothing) As SynchronisationProject
        Dim encrypted As Boolean = False

        Dim objSP As SynchronisationProject

        ' EndsWith here is case-sensitive, so "-nr.xml" counts as encrypted.
        If Not strFileName.EndsWith("-NR.xml") And Not strFileName.EndsWith("-FS.xml") And Not strFileName.EndsWith(".adsp") Then
            encrypted = True
        End If

        If encrypted Then
            Dim encryption As New Norrivo.Common.Encryption()
            Dim scSetting As IO.StreamReader = IO.File.OpenText(strFileName)
            Dim strLoadedClasses As String = scSetting.ReadToEnd()
            Dim strProtectedClassString As String

            scSetting.Close()

            ' The whole file is decrypted to one string, and the replacements then act on every
            ' occurrence in that text, not only on element names.
            strProtectedClassString = encryption.DecryptData(strLoadedClasses, "")
            strProtectedClassString = strProtectedClassString.Replace("ExternalHost", "_ADSRoot")
            strProtectedClassString = strProtectedClassString.Replace("InternalHost", "_ADSRoot")
            strProtectedClassString = strProtectedClassString.Replace("OLD_VALUE_3", "NEW_VALUE_3")
            strProtectedClassString = strProtectedClassString.Replace("OLD_VALUE_4", "NEW_VALUE_4")

            Dim ms As IO.MemoryStream = Nothing
            Dim xmlStream As XmlReader = Nothing

            ' The XML is first encoded as UTF-16 and read to the end, so any parse error surfaces
            ' here and selects the ASCII retry; an error in the retry is not caught and leaves the
            ' method.
            Try
                Dim bytes As Byte() = System.Text.Encoding.Unicode.GetBytes(strProtectedClassString)

                ms = New IO.MemoryStream
                ms.Write(bytes, 0, bytes.Length)
                ms.Flush()
                ms.Position = 0

                xmlStream = XmlReader.Create(ms)

                Do While xmlStream.Read()
                Loop
            Catch ex As Exception
                Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(strProtectedClassString)

                ms = New IO.MemoryStream
                ms.Write(bytes, 0, bytes.Length)
                ms.Flush()
                ms.Position = 0

                xmlStream = XmlReader.Create(ms)

                Do While xmlStream.Read()
                Loop
            End Try

            ' ms holds the bytes of whichever encoding parsed, and it is rewound so the serializer
            ' reads it from the start.
            Dim msContent As IO.MemoryStream = ms

            msContent.Flush()
            msContent.Position = 0

            xmlStream = XmlReader.Create(msContent)

            Dim serializer As New XmlSerializer(GetType(SynchronisationProject))

            objSP = serializer.Deserialize(xmlStream)

            ' Both checks look only at the first synchronisation, and are skipped entirely when
            ' the project has none or override is set.
            If objSP.Synchronisations.Count > 0 And Not override Then
                If objSP.Synchronisations(0).Version <> My.Application.Info.Version.ToString Then
                    If Not validVersions Is Nothing Then
                        Dim _found As Boolean = False

                        For Each _version As String In validVersions
                            If objSP.Synchronisations(0).Version.StartsWith(_version) Then
                                _found = True
                                Exit For
                            End If
                        Next

                        If Not _found Then
                            ' Eight parts joined into one message naming the file, product and
                            ' both versions.
                            Dim _er(7) As String

                            _er(0) = "The Project '"
                            _er(1) = strFileName
                            _er(2) = "' can not be read by "
                            _er(3) = My.Application.Info.ProductName
                            _er(4) = ". The Project is from version "
                            _er(5) = objSP.Synchronisations(0).Version
                            _er(6) = ", this is version "
                            _er(7) = My.Application.Info.Version.ToString

                            Throw New Exception(String.Concat(_er), Nothing)
                        End If
                    Else
                        Dim _er(7) As String

                        _er(0) = "The Project '"
                        _er(1) = strFileName
                        _er(2) = "' can not be read by "
                        _er(3) = My.Application.Info.ProductName
                        _er(4) = ". The Project is from version "
                        _er(5) = objSP.Synchronisations(0).Version
                        _er(6) = ", this is version "
                        _er(7) = My.Application.Info.Version.ToString

                        Throw New Exception(String.Concat(_er), Nothing)
                    End If
                End If

                ' The empty branches accept the file; any other application name must appear in
                ' validVersions.
                If objSP.Synchronisations(0).Application.ToLower = "create an ldapsync from three objects" Then

                ElseIf objSP.Synchronisations(0).Application.ToLower = "APPLICATION_NAME_2" Then

                ElseIf objSP.Synchronisations(0).Application.ToLower = My.Application.Info.ProductName.ToLower Then

                Else
                    Dim _appFound As Boolean = False

                    ' validVersions also serves as the list of accepted application names; without
                    ' it no other name is accepted.
                    For Each _application As String In If(validVersions, New String() {})
                        If objSP.Synchronisations(0).Application.ToLower = _application.ToLower Then
                            _appFound = True
                            Exit For
                        End If
                    Next

                    If Not _appFound Then
                        Throw New Exception("The given file '" + strFileName + "' is no valid " + My.Application.Info.ProductName, Nothing)
                    End If
                End If
            End If

            ' Path is the directory holding the file, not the file itself.
            objSP.Path = New IO.FileInfo(strFileName).Directory.FullName

            ms.Close()
            ms.Dispose()
            msContent.Close()
            msContent.Dispose()
            xmlStream.Close()
        Else
            ' Plain files are deserialized directly, with no text replacement and no version or
            ' application check.
            Dim serializer As New XmlSerializer(GetType(SynchronisationProject))
            Dim xmlFile As XmlReader = XmlReader.Create(strFileName)

            objSP = serializer.Deserialize(xmlFile)
            xmlFile.Close()

            objSP.Path = New IO.FileInfo(strFileName).Directory.FullName
        End If

        Return objSP
    End Function

    ''' <summary>
    ''' Writes the project encrypted unless the name ends in "-NR.xml", "-FS.xml" or ".adsp".
    ''' </summary>
    Public Sub SaveProject(ByVal strFileName As String, ByVal SynchronisationProject As SynchronisationProject, Optional ByVal override As Boolean = False)
        Dim encrypted As Boolean = False

        If Not strFileName.EndsWith("-NR.xml") And Not strFileName.EndsWith("-FS.xml") And Not strFileName.EndsWith(".adsp") Then
            encrypted = True
        End If

        Dim serializer As New XmlSerializer(GetType(SynchronisationProject))

        ' Overwriting Version on each synchronisation makes a later encrypted load by this same
        ' version pass its version check.
        For Each objSync As Synchronisation In SynchronisationProject.Synchronisations
            objSync.Version = My.Application.Info.Version.ToString
        Next

        If encrypted Then
            Dim encryption As New Norrivo.Common.Encryption()

            Dim memstream As IO.MemoryStream

            memstream = New IO.MemoryStream()
            ' The project is serialized as indented UTF-16 XML into memory, then rewound and read
            ' back as one string for encryption.
            Dim xmlwrite As New Xml.XmlTextWriter(memstream, System.Text.Encoding.Unicode)

            xmlwrite.Formatting = Formatting.Indented

            serializer.Serialize(xmlwrite, SynchronisationProject)

            memstream.Seek(0, IO.SeekOrigin.Begin)

            Dim strContent As String

            Dim tr As IO.StreamReader = New IO.StreamReader(memstream)
            Dim streamcontent As String = tr.ReadToEnd()

            strContent = encryption.EncryptData(streamcontent, "")

            Dim scSetting As New System.Xml.XmlTextWriter(strFileName, System.Text.Encoding.Unicode)

            ' WriteRaw puts the encrypted text into the file unescaped, so the file holds only
            ' that text, which LoadProject reads whole.
            scSetting.WriteRaw(strContent)
            scSetting.Close()

            xmlwrite.Close()
            tr.Close()
        Else
            ' The plain file is written once, then reloaded so the elements below can be removed
            ' and the result saved over it.
            Dim xmlStream As IO.Stream

            xmlStream = IO.File.Create(strFileName)
            serializer.Serialize(xmlStream, SynchronisationProject)
            xmlStream.Close()

            Dim objDoc As New XmlDocument
            Dim objNodes As XmlNodeList
            Dim objNode As XmlNode

            ' With no resolver, loading does not fetch any external resource the XML refers to.
            objDoc.XmlResolver = Nothing
            objDoc.Load(strFileName)

            ' Unless override is set, every element with these three tag names is removed from the
            ' plain file; LoadProject does not restore them when reading it back.
            If Not override Then
                objNodes = objDoc.GetElementsByTagName("Cntr")

                ' GetElementsByTagName returns a live list, so removing item 0 shrinks it; the
                ' loop ends when no such element remains, and no element is skipped.
                Do While objNodes.Count <> 0
                    objNode = objNodes.Item(0)
                    objNode.ParentNode.RemoveChild(objNode)
                Loop

                objNodes = objDoc.GetElementsByTagName("NRobject")

                Do While objNodes.Count <> 0
                    objNode = objNodes.Item(0)
                    objNode.ParentNode.RemoveChild(objNode)
                Loop

                objNodes = objDoc.GetElementsByTagName("TAG_NAME_3")

                Do While objNodes.Count <> 0
                    objNode = objNodes.Item(0)
                    objNode.ParentNode.RemoveChild(objNode)
                Loop
            End If

            objDoc.Save(strFileName)
        End If

        ' Updates the in-memory project's Path to the directory written to, matching what
        ' LoadProject sets.
        SynchronisationProject.Path = New IO.FileInfo(strFileName).Directory.FullName

    End Sub

#End Region
End Module
