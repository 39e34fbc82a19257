Imports System
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Collections
Imports System.IO
Imports System.Text

''' -----------------------------------------------------------------------------
''' Project	 : Norrivo.Common
''' Class	 : UserPreferences
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Static class to save user preferences.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UserPreferences

    '    User settings need to be flattened to a string Key and a string Value.
    '    This allows settings to be saved in the simplist form:
    '    to the registry, a database, a flat file, etc.
    '
    '    Preference system manages settings in an in-memory cache as this gives
    '    the best performaces and it's a design that works regardless of where
    '    settings are stored. Setting values are objects and any object can be
    '    used (eg ArrayList).
    '
    '    When a preference is first requested, the system checks the cache. If
    '    not there, the value is fetched from the persistence layer. In order to
    '    reduce hitting the database multiple times, all preferences are read
    '    on first access.
    '
    '    The object val is flattened to string in such a way that it can be
    '    converted back into the same object type. This can only be done for
    '    native types or for value-types that implement IConvertible. For other
    '    non-native object types (i.e. custom classes or complex value types),
    '    they are serialized to binary and converted to a string using code
    '    page 1252 for persistence.
    '
    '    User settings are immediately updated in the cache. If the persist
    '    parameter and AutoSave are set then they are also immediately saved.

    Protected Shared ReadOnly CodePage1252 As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
    Protected Shared m_AutoSave As Boolean
    Protected Shared m_Preferences As System.Collections.Hashtable


    Public Shared Property AutoSave() As Boolean
        Get
            Return m_AutoSave
        End Get
        Set(ByVal Value As Boolean)
            m_AutoSave = Value
        End Set
    End Property

    Public Shared Function GetPreference( _
                        ByVal Key As String, _
                        ByVal DefaultValue As Object) As Object

        InitCache()
        If m_Preferences.ContainsKey(SettingData.HashCode(Key)) Then
            Dim setting As SettingData = CType(m_Preferences(SettingData.HashCode(Key)), SettingData)
            Dim strValue As String = setting.Value

            If strValue Is Nothing Then
                Return DefaultValue
            End If

            'Convert value from string to appropriate type
            If TypeOf DefaultValue Is DateTime Then
                Dim lngTicks As Long = Long.Parse(strValue)
                Return New DateTime(lngTicks)
            End If

            If TypeOf DefaultValue Is IConvertible Then

                'As Format/Unformat does seem to work on enums,
                'it'd be easier (and more direct) to use Enum.Parse
                If DefaultValue.GetType.IsEnum Then
                    Return System.Enum.Parse(DefaultValue.GetType, strValue)
                End If

                Return System.Convert.ChangeType(strValue, _
                                DefaultValue.GetType)
            End If

            If TypeOf DefaultValue Is ISerializable _
                        OrElse TypeOf DefaultValue Is ValueType _
                        OrElse IsArray(DefaultValue) _
                        OrElse DefaultValue Is Nothing _
                        OrElse DefaultValue.GetType.IsSerializable Then

                Dim formatter As New BinaryFormatter
                Dim data() As Byte = CodePage1252.GetBytes(strValue)
                Dim ms As New IO.MemoryStream(data)
                Dim result As Object
                Try
                    result = formatter.Deserialize(ms)
                Catch ex As Exception
                    ' upgrading, should revert to a default...
                    result = DefaultValue
                End Try
                Return result

            End If
            Throw New System.ArgumentException( _
                "Unable to restore value of type '" _
                    & TypeName(DefaultValue) & "'.")

        Else
            Return DefaultValue
        End If
    End Function

    Public Shared Sub SavePreference( _
                        ByVal Key As String, _
                        ByVal Value As Object, _
                        ByVal Persist As Boolean)

        InitCache()

        Dim setting As SettingData
        Dim hash As Integer = SettingData.HashCode(Key)
        If Value Is Nothing Then
            If m_Preferences.ContainsKey(hash) Then
                setting = CType(m_Preferences(hash), SettingData)
                m_Preferences.Remove(hash)
                If Persist AndAlso AutoSave Then
                    DeleteDataItem(setting)
                End If
                Return
            End If
        Else

            'Convert values to string
            Dim strValue As String

            If TypeOf Value Is DateTime Then
                strValue = CType(Value, DateTime).Ticks.ToString

            ElseIf TypeOf Value Is IConvertible Then
                strValue = CType(System.Convert.ChangeType(Value, _
                                System.TypeCode.String), String)

            ElseIf TypeOf Value Is ISerializable _
                        OrElse TypeOf Value Is ValueType _
                        OrElse IsArray(Value) _
                        OrElse Value.GetType.IsSerializable Then

                Dim ms As New IO.MemoryStream
                Dim formatter As New BinaryFormatter
                Try
                    formatter.Serialize(ms, Value)
                    strValue = CodePage1252.GetString(ms.GetBuffer)
                Catch ex As Exception
                    Throw New System.ArgumentException( _
                        "Unable to serialize value of type '" _
                            & TypeName(Value) & "'.")
                End Try
            Else
                Throw New System.ArgumentException( _
                    "Unable to save value of type '" _
                        & TypeName(Value) & "'.")
            End If

            If m_Preferences.ContainsKey(hash) Then
                'Existing setting
                setting = CType(m_Preferences(hash), SettingData)
                If Persist Then setting.Persist = True
                If setting.Value = strValue Then
                    'Already same as current value, nothing to do.
                    Return
                Else
                    'New value
                    setting.Value = strValue
                    If Persist AndAlso AutoSave Then
                        UpdateDataItem(setting)
                    End If
                End If
            Else
                setting = New SettingData(Key, strValue)
                setting.Persist = Persist
                m_Preferences.Add(hash, setting)
                If Persist AndAlso AutoSave Then
                    SaveNewDataItem(setting)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Create empty cache if not yet created
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub InitCache()
        ' Initialize preference cache if not loaded
        If m_Preferences Is Nothing Then
            UserPreferences.FetchPreferences()
        End If
    End Sub

    ''' <summary>
    ''' Customizable as needed. E.g. Using a subdirectory under Application Data
    ''' directory named same as application
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DefaultFileName() As String

        Dim appPath As String = _
          System.Environment.GetFolderPath( _
            System.Environment.SpecialFolder.ApplicationData)
        appPath += "\" + System.Windows.Forms.Application.ProductName + "\Preferences.dat"
        Return appPath

    End Function


    Public Shared Sub FetchPreferences(Optional ByVal FileName As String = "")

        ' Default file location

        If FileName = "" Then
            FileName = DefaultFileName()
        End If

        m_Preferences = New Hashtable

        Dim fs As FileStream
        Dim formatter As BinaryFormatter
        Dim data As UserPreferences.PersistData()
        Dim setting As SettingData
        Dim itemCount As Integer
        Dim i As Integer

        If File.Exists(FileName) Then

            'Open the file
            Try
                fs = File.OpenRead(FileName)
            Catch ex As Exception
                Throw New Exception( _
                    "Unable to read from file: " & ex.Message, ex)
            End Try

            formatter = New BinaryFormatter

            ' Deserialize data
            Try
                data = CType(formatter.Deserialize(fs), UserPreferences.PersistData())
            Catch ex As Exception
                fs.Close()
                Throw New Exception("Unable to deserialize: " & ex.Message, ex)
            End Try

            ' Close file
            Try
                fs.Close()
            Catch
            End Try

            ' Convert to SettingsData objects
            itemCount = data.Length
            For i = 0 To itemCount - 1
                setting = New SettingData(data(i))
                m_Preferences.Add(setting.GetHashCode, setting)
            Next
        End If

    End Sub

    Public Shared Sub SavePreferences(Optional ByVal FileName As String = "")

        If Not m_Preferences Is Nothing Then
            ' Default file location
            If FileName = "" Then
                FileName = DefaultFileName()
            End If

            ' Serialize persisted settings
            Dim entry As System.Collections.DictionaryEntry
            Dim setting As SettingData
            Dim data As UserPreferences.PersistData()
            Dim dataIndex As Integer = 0
            Dim fs As FileStream
            Dim formatter As BinaryFormatter
            Dim fileInfo As FileInfo

            data = New UserPreferences.PersistData(m_Preferences.Count) {}
            For Each entry In m_Preferences
                setting = CType(entry.Value, SettingData)
                If setting.Persist Then
                    data(dataIndex) = setting.GetData
                    dataIndex += 1
                End If
            Next

            If File.Exists(FileName) Then
                Try
                    File.Delete(FileName)
                Catch ex As Exception
                    Throw New Exception("Unable to remove file: " & _
                            FileName & vbCrLf & ex.Message, ex)
                End Try
            End If

            ' Nothing persisted
            If dataIndex = 0 Then
                Return
            End If

            ' Shrink array
            ReDim Preserve data(dataIndex - 1)

            fileInfo = New FileInfo(FileName)
            Try
                If Not Directory.Exists(fileInfo.Directory.FullName) Then
                    Directory.CreateDirectory(fileInfo.Directory.FullName)
                End If
                fs = File.Create(FileName)
            Catch ex As Exception
                Throw New Exception("Unable to create file: " & _
                        FileName & vbCrLf & ex.Message, ex)
            End Try
            formatter = New BinaryFormatter
            Try
                formatter.Serialize(fs, data)
            Catch ex As Exception
                Throw New Exception("Serialization failed: " & ex.Message, ex)
            End Try

            ' Close file
            Try
                fs.Close()
            Catch
            End Try
        End If

    End Sub

    <Serializable()> Public Structure PersistData
        Public Key As String
        Public Value As String
    End Structure

    Protected Class SettingData

        Public ID As Integer
        Public Group As String
        Public Key As String
        Public Persist As Boolean
        Public IsDirty As Boolean

        Private m_Value As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal Data As UserPreferences.PersistData)
            Me.New()
            Me.Key = Data.Key
            Me.m_Value = Data.Value
            Me.IsDirty = False
            Me.Persist = True
        End Sub

        Sub New(ByVal Key As String, _
                        ByVal Value As String)
            Me.New()
            Me.Key = Key
            Me.m_Value = Value
            Me.IsDirty = True
            Me.Persist = False
        End Sub

        Public Property Value() As String
            Get
                Return Me.m_Value
            End Get
            Set(ByVal ValueParam As String)
                If Me.m_Value <> ValueParam Then
                    Me.IsDirty = True
                    Me.m_Value = ValueParam
                End If
            End Set
        End Property

        Public Function GetData() As UserPreferences.PersistData
            Dim data As UserPreferences.PersistData
            data.Key = Me.Key
            data.Value = Me.Value
            Return data
        End Function

        Public Overloads Function GetHashCode() As Integer
            Return HashCode(Me.Key)
        End Function

        ' Hash function used in SavePreferences and GetPreferences
        Public Overloads Shared Function HashCode(ByVal Key As String) As Integer
            Return UCase(Key).GetHashCode
        End Function

    End Class

    Private Shared Sub DeleteDataItem(ByVal Setting As SettingData)
        Throw New Exception("DeleteDataItem is not coded!")
    End Sub

    Private Shared Sub SaveNewDataItem(ByVal Setting As SettingData)
        Throw New Exception("SaveNewDataItem is not coded!")
    End Sub

    Private Shared Sub UpdateDataItem(ByVal Setting As SettingData)
        Throw New Exception("UpdateDataItem is not coded!")
    End Sub

End Class
