' Holds the settings of one directory synchronisation job as properties for a property grid,
' grouped by numbered categories. Most setters raise Changed so an editor can track edits. Many
' getters fill a blank field with a default on first read and write it back, so reading a property
' can change state. Examples are a GUID-based name and unique ID, "user" object classes, "OU" RDN
' names and empty mapping collections. RedundantObjectOptions checks the object mapping,
' DestObjectClass and SynchronisationType, so those must be set before it, and CreateCopy clones
' the object through an XML round trip. Option Compare Text makes every string = and <> in this
' file ignore case.
Option Compare Text
Imports System.IO
Imports System.DirectoryServices
Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' DefaultProperty makes a property grid select Name first when an instance is shown.
''' </summary>
<DefaultProperty("Name")> Public Class Synchronisation
#Region "Members"
    ''' <summary>
    ''' Each label starts with a number because a property grid sorts categories alphabetically,
    ''' which lists them in the order 1 to 7. The attributes below repeat these texts as literals,
    ''' so a renamed label must also be changed there.
    ''' </summary>
    Private Const CategoryGeneral As String = "1. General"
    Private Const CategoryLogging As String = "2. Logging"
    Private Const CategoryDataSource As String = "5. Data Source"
    Private Const CategoryDataDestination As String = "6. Data Destination"
    Private Const CategorySynchronizationOptions As String = "4. Synchronization Options"
    Private Const CategoryObjectMapping As String = "7. Object Mapping and Attribute Flow"
    Private Const CategoryReportingOptions As String = "3. Reporting Options"
    Private msDescription As String
    ''' <summary>
    ''' Each new instance gets a distinct name from a fresh GUID. The Name getter builds one the
    ''' same way if the field is later blanked.
    ''' </summary>
    Private msName As String = "Sync_" & System.Guid.NewGuid.ToString
    Private mbBlnCommitChanges As Boolean
    Private menumCompressLogFileOption As enumCompressionOptions
    Private mbBlnVerbose As Boolean = True
    Private mmsLogFilePath As String = "\Logs"
    Private msLogFileName As String
    Private mlngKeepLogInDays As Integer = 10 'set to 0 to keep all logfiles
    Private msHighestCommittedUSNFileName As String
    Private mbBlnRelocatePrimaryMailAddressHolderToDestinationContainer As Boolean
    Private mbBlnKeepExistingProxyAddresses As Boolean = True
    Private msGroup As String = "1. General"
    Private msMailServer As String
    Private msMailUser As String
    Private msMailPassword As String
    Private msMailRecipient As String
    Private msMailSender As String
    ''' <summary>
    ''' Reports on changes is set explicitly here. The enum fields below have no initializer, so a
    ''' new instance starts with their zero member.
    ''' </summary>
    Private mmailOption As enumMailOptions = enumMailOptions.SendReportsOnChanges
    Private mfltLimitDeletionPercentage As Single = 0.05F
    ''' <summary>
    ''' Stored as an Integer although LimitUpdates exposes it as a Single; the setter converts and
    ''' rounds.
    ''' </summary>
    Private mlngLimitUpdates As Integer = 0
    Private msSourceServer As String
    Private mstrExcludeDNList() As String
    Private mstrExcludeUNCList() As String
    Private mFieldMapping As AttributeMappings
    Private mstrSourceLDAPCondition As String = ""
    Private msSourceObjectClass As String
    ''' <summary>
    ''' Created eagerly so excludeDNList and SourceContainers always start with an object to work
    ''' on. SourceConnection, SourceContainers and excludeDNList all read and write through this one
    ''' field.
    ''' </summary>
    Private mSourceDirectoryConnection As SourceDirectoryConnection = New SourceDirectoryConnection
    Private menSearchScope As System.DirectoryServices.SearchScope = System.DirectoryServices.SearchScope.Subtree
    Private msMapField As String
    ''' <summary>
    ''' Starts as Nothing, so DestinationConnection returns Nothing until an array is assigned.
    ''' </summary>
    Private mDestinationConnection() As DestinationDirectoryConnection
    Private msDestObjectClass As String
    Private msDestObjectCategoryRDNQualifier As String
    Private msDestObjectCategoryRDNAttributeName As String
    Private mDestAdditionalServerToCheckForMailAddresses() As DirectoryConnection
    ''' <summary>
    ''' Stays empty until the uniqueID getter builds it from the name and a GUID. The Name setter
    ''' rewrites the name part inside it.
    ''' </summary>
    Private msUniqueID As String = ""
    Private msUniqueIDField As String = "codename"
    Private msDestSynchInfoField As String = "usnChanged"
    Private mbBlnEnabled As Boolean
    Private menSynchronisationType As enumSynchronisationType
    Private menUpdateMode As enumUpdateMode
    Private menUniqueIDForObjectIdentificationUsage As enumUseUniqueIDForObjectIdentification
    Private msDirectoryDeltaSynchronizationField As String = "highestCommittedUSN"
    Private msObjectDeltaSynchronizationFieldName As String = "usnChanged"
    Private mObjectUniqueIdentifyingAttributeMappings As ObjectUniqueIdentifyingAttributeMappings
    ''' <summary>
    ''' Raised by most setters. CommitPerAttributeChange, ClearTargetAttributesBeforeWrite,
    ''' UseUniqueIDForObjectIdentification, RedundantObjectOptions, SourceConnection,
    ''' DestinationConnection, BusinessRules, Version, Application and GroupName change state
    ''' without raising it.
    ''' </summary>
    Public Event Changed()
    ''' <summary>
    ''' Set from the running application's version at construction. When a saved configuration is
    ''' deserialised, the stored value overwrites it, so Version reports the version that wrote the
    ''' data.
    ''' </summary>
    Private mVersion As String = My.Application.Info.Version.ToString
    Private msApplication As String = My.Application.Info.ProductName
    Private mblnCommitPerAttributeChange As Boolean
    Private mbBlnClearTargetAttributesBeforeWrite_ As Boolean
    Private mRedundantObjectOptions As enumRedundantOptions
    Private mbBlnAttachLogFile As Boolean
#End Region
#Region "Methods"
#Region "Initialize"
    ''' <summary>
    ''' XmlSerializer in CreateCopy needs this public parameterless constructor. Field initialisers
    ''' run here, before any deserialised values are applied by the setters.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#End Region
#Region "Properties"
#Region "general Sync options"
    <Browsable(False)> Public Property Version() As String
        Get
            Return mVersion
        End Get
        Set(ByVal value As String)
            mVersion = value
        End Set
    End Property
    <Browsable(False)> Public Property Application() As String
        Get
            ' VB's = treats Nothing and "" as equal, so the product name is refilled whether the
            ' field was cleared or set to Nothing.
            If Me.msApplication = "" Then
                Me.msApplication = My.Application.Info.ProductName
            End If
            Return Me.msApplication
        End Get
        Set(ByVal value As String)
            Me.msApplication = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid. Defaults to the same "1. General" text as the first category label.
    ''' </summary>
    <Browsable(False)> Public Property GroupName() As String
        Get
            Return msGroup
        End Get
        Set(ByVal value As String)
            msGroup = value
        End Set
    End Property
    <Category("1. General"), Description("Used to identify the script in logfiles, in your Alert Messages as Mail-Header, ... (e.g.: ServerX(User)-ServerY(OU=Test)).")> Public Property Name() As String
        Get
            If Me.msName = "" Then
                Me.msName = "Sync_" & System.Guid.NewGuid.ToString
            End If
            Return msName
        End Get
        Set(ByVal value As String)
            ' A line feed becomes the two characters backslash and r, and the next line turns the
            ' backslash into "_". Carriage returns are dropped and tabs become spaces. For
            ' example, "A" & vbCrLf & "B" becomes "A\rB" here and "A_rB" after the next line.
            ' value must not be Nothing, because Replace is called on it.
            value = value.Replace(vbLf, "\r").Replace(vbCr, "").Replace(vbTab, " ")
            ' Turns slashes, backslashes, asterisks, commas, ampersands and semicolons into
            ' underscores, e.g. "HR/Sales;EU" becomes "HR_Sales_EU".
            value = value.Replace("/", "_").Replace("\", "_").Replace("*", "_").Replace(",", "_").Replace("&", "_").Replace(";", "_")

            ' Keeps the generated uniqueID in step with the new name. With name "Sync_1" and
            ' uniqueID "RunID-Sync_1-x", renaming to "HR" gives "RunID-HR-x". It reads the field,
            ' not the property, so a uniqueID not yet generated stays empty and is later built
            ' from the new name. String.Contains and Replace compare ordinally, so Option Compare
            ' Text does not make this step ignore case.
            If msUniqueID.Contains(msName) Then
                Me.msUniqueID = Me.msUniqueID.Replace(Me.msName, value)
            End If
            ' Changed fires once before and once after the field is updated, so a listener sees
            ' two events per rename.
            RaiseEvent Changed()
            Me.msName = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("1. General"), Description("Defines whether this synchronisation will run when the synchronisation project gets executed")> _
    Public Property Enabled() As Boolean
        Get
            Return Me.mbBlnEnabled
        End Get
        Set(ByVal value As Boolean)
            Me.mbBlnEnabled = value
            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' A new instance starts at DeltaSynch (zero). RedundantObjectOptions checks this value only
    ''' when that option is assigned, so changing it later does not re-run the check.
    ''' </summary>
    <Category("1. General"), Description("Defines whether this synchronisation will update all object found or only those objects and attributes that have been changed since the last synchronization.")> _
    Public Property SynchronisationType() As enumSynchronisationType
        Get
            Return Me.menSynchronisationType
        End Get
        Set(ByVal value As enumSynchronisationType)
            Me.menSynchronisationType = Value
            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' Starts at All (zero), because the field has no initializer.
    ''' </summary>
    <Category("1. General"), Description("Defines whether this synchronisation will create new objects, update object and or delete objects")> _
    Public Property UpdateMode() As enumUpdateMode
        Get
            Return menUpdateMode
        End Get
        Set(ByVal value As enumUpdateMode)
            menUpdateMode = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("4. Synchronization Options"), Description("Defines the field used to query the source directory for delta changes, e.g. highestCommitedUSN with Active Directory. Field must contain a number, text or date value. Leave blank if you do not want to directory delta information.")> _
    Public Property DirectoryDeltaSynchronizationFieldName() As String
        Get
            Return Me.msDirectoryDeltaSynchronizationField
        End Get
        Set(ByVal value As String)
            Me.msDirectoryDeltaSynchronizationField = value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' The default usnChanged matches the default of DestSynchInfoField, the target attribute that
    ''' holds the source object's change indicator.
    ''' </summary>
    <Category("4. Synchronization Options"), Description("Defines the field used to compare the source directory object and target directory object for delta changes, e.g. usnChanged for Active Directory. Field must contain a number, text or date value. Leave blank if you do not want to store object delta information.")> _
    Public Property ObjectDeltaSynchronizationFieldName() As String
        Get
            Return Me.msObjectDeltaSynchronizationFieldName
        End Get
        Set(ByVal value As String)
            Me.msObjectDeltaSynchronizationFieldName = value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' The field has no initializer, so a new synchronisation starts with CommitChanges False.
    ''' </summary>
    <Category("1. General"), Description("Defines whether changes are commited. Debug=True -> Test Mode")> _
Public Property CommitChanges() As Boolean
        Get
            Return Me.mbBlnCommitChanges
        End Get
        Set(ByVal value As Boolean)
            Me.mbBlnCommitChanges = value
            RaiseEvent Changed()
        End Set
    End Property

    <Category("1. General"), Description("A short description to summarize the content of this synchronisation.")> Public Property Description() As String
        Get
            Return msDescription
        End Get
        Set(ByVal value As String)
            msDescription = value
            RaiseEvent Changed()
        End Set
    End Property

#End Region

#Region "2. Logging"
    ''' <summary>
    ''' Starts at DoNotCompress (zero).
    ''' </summary>
    <Category("2. Logging"), Description("If the log files grow large, use compression. If compression is used, only the compressed log file will be send using e-mail.")> Public Property CompressLogFile() As enumCompressionOptions
        Get
            Return Me.menumCompressLogFileOption
        End Get
        Set(ByVal value As enumCompressionOptions)
            Me.menumCompressLogFileOption = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("2. Logging"), Description("Will cause detailed output on all searches, values and changes performed.")> Public Property Verbose() As Boolean
        Get
            Return Me.mbBlnVerbose
        End Get
        Set(ByVal value As Boolean)
            Me.mbBlnVerbose = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("2. Logging"), Description("Defines the path for the logFiles. Leave empty for current Path (Application-Path) or Project folder (if set). Use '\' for relative paths using either the application directory or the project folder. In any case the directory will be created if it does not exist.")> Public Property LogFilePath() As String
        Get
            Return Me.mmsLogFilePath
        End Get
        Set(ByVal value As String)
            Me.mmsLogFilePath = value
            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' A blank or Nothing name is replaced by "Synchronisation" on read and stored back, so a
    ''' serialised copy keeps that default.
    ''' </summary>
    <Category("2. Logging"), Description("The Name of the logFiles. Change if required. The Application will automatically add the date + '.log'.")> Public Property LogFileName() As String
        Get
            If Me.msLogFileName = "" Then
                Me.msLogFileName = "Synchronisation"
            End If
            Return msLogFileName
        End Get
        Set(ByVal value As String)
            Me.msLogFileName = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("2. Logging"), Description("Defines the number of days of logfiles to keep - set to 0 to keep all")> Public Property KeepLogInDays() As Integer
        Get
            Return mlngKeepLogInDays
        End Get
        Set(ByVal value As Integer)
            Me.mlngKeepLogInDays = value
            RaiseEvent Changed()
        End Set
    End Property

#End Region

#Region "Synchronisation Options"

    ''' <summary>
    ''' The setter does not raise Changed, so toggling this flag alone is not signalled to
    ''' listeners; the same holds for ClearTargetAttributesBeforeWrite below.
    ''' </summary>
    <Category("4. Synchronization Options"), Description("Commits changes pre attribute instead of per object. (Slower, but helps finding problems)")> Public Property CommitPerAttributeChange() As Boolean
        Get
            Return Me.mblnCommitPerAttributeChange
        End Get
        Set(ByVal value As Boolean)
            Me.mblnCommitPerAttributeChange = value
        End Set
    End Property
    <Description("Tries clearing any existing values in the target before writing the new value(s)"), Category("4. Synchronization Options")> Public Property ClearTargetAttributesBeforeWrite() As Boolean
        Get
            Return Me.mbBlnClearTargetAttributesBeforeWrite_
        End Get
        Set(ByVal value As Boolean)
            Me.mbBlnClearTargetAttributesBeforeWrite_ = value
        End Set
    End Property
    <Description("Used to store the highestCommittedUSN of the Source Server for delta synchronisation"), Category("4. Synchronization Options"), Browsable(False)> _
    Public Property highestCommittedUSNFileName() As String

        Get
            ' A blank value becomes "highestCommittedUSN.dat" on first read and stays in the field
            ' from then on.
            If Me.msHighestCommittedUSNFileName = "" Then
                Me.msHighestCommittedUSNFileName = "highestCommittedUSN.dat"
            End If
            Return Me.msHighestCommittedUSNFileName
        End Get
        Set(ByVal value As String)
            Me.msHighestCommittedUSNFileName = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("4. Synchronization Options"), Description("If set to TRUE and there already is a object in the destination directory using the primary address of the source object, but which is not located in the defined destination container, it will be moved into the defined destination container."), Browsable(False)> Public Property RelocatePrimaryMailAddressHolderToDestContainer() As Boolean
        Get
            Return Me.mbBlnRelocatePrimaryMailAddressHolderToDestinationContainer
        End Get
        Set(ByVal value As Boolean)
            Me.mbBlnRelocatePrimaryMailAddressHolderToDestinationContainer = value
            RaiseEvent Changed()
        End Set
    End Property
    <Description("If set to TRUE all already existing SMTP addresses of the target object will be kept and only new SMTP addresses from the source object will be added. If set to FALSE, the proxy addresses will be copied from the source object."), _
    Category("4. Synchronization Options"), DisplayName("KeepExistingProxyAddresses"), Browsable(False)> Public Property boolKeepExistingProxyAddresses() As Boolean
        Get
            Return Me.mbBlnKeepExistingProxyAddresses
        End Get
        Set(ByVal value As Boolean)
            Me.mbBlnKeepExistingProxyAddresses = value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented array property. It starts as Nothing, gets no default here, and assigning
    ''' it does not raise Changed.
    ''' </summary>
    <Category("4. Synchronization Options"), Description("Defines specific rules that will be carried out in the case of events.")> Public Property BusinessRules() As BusinessRule()
    ''' <summary>
    ''' Exposed as Single but stored in an Integer field, so the setter rounds half to even. For
    ''' example, 2.5 stores 2, 3.5 stores 4 and 0.4 stores 0, which means no limit. Values beyond
    ''' the Integer range raise an OverflowException.
    ''' </summary>
    <Category("4. Synchronization Options"), Description("Defines the maximum number of updates (new and changed objects) to carry out per run. Enables limiting server load. If there are more updates they will be carried out the next run, ... Set to 0 to execute all updates.")> Public Property LimitUpdates() As Single
        Get
            Return Me.mlngLimitUpdates
        End Get
        Set(ByVal value As Single)
            Me.mlngLimitUpdates = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("4. Synchronization Options"), Description("Defined the maximum percentage of objects (calculated from the number of objects currently existing in the destination directory) which will be deleted. Set to less then 1 to prevent flood deletion by accident.")> Public Property LimitDeletionPercentage() As Single
        Get
            Return Me.mfltLimitDeletionPercentage
        End Get
        Set(ByVal value As Single)
            Me.mfltLimitDeletionPercentage = value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' On first read, "RunID-" &amp; name &amp; "-" &amp; a new GUID is built and stored, e.g.
    ''' "RunID-Sync_HR-&lt;guid&gt;". The value then stays fixed and is written out whenever the
    ''' object is serialised.
    ''' </summary>
    <Category("4. Synchronization Options"), Description("Required to identify the script and the object managed by it in the destination directory")> Public Property uniqueID() As String
        Get
            If Me.msUniqueID = "" Then
                Me.msUniqueID = "RunID-" & Me.msName & "-" & System.Guid.NewGuid.ToString
            End If
            Return Me.msUniqueID
        End Get
        Set(ByVal value As String)
            msUniqueID = value
            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' Defaults to the attribute name "codename".
    ''' </summary>
    <Category("4. Synchronization Options"), Description("The property of the target object used to store this synchronisation's unique ID. Required to identify objects if multiple scripts are synchronised into the same target container.")> Public Property uniqueIDField() As String
        Get
            Return msUniqueIDField
        End Get


        Set(ByVal value As String)
            msUniqueIDField = value
            RaiseEvent Changed()
        End Set
    End Property


    ''' <summary>
    ''' Starts at DoNotUse (zero). The setter does not raise Changed.
    ''' </summary>
    <Category("4. Synchronization Options"), Description("You can uniquely identify object that have been handled by this synchronisation. This might be useful if you place objects from more than one synchronisation into the same destination container. Either set DoNotUse to not write nor use this option, OnlyWriteUniqueID to write the uniqueID into the uniqueID field or set WriteAndUseForReverseLookUp to also use it when searching for objects in the destination container that this synchronisation will delete.")> _
    Public Property UseUniqueIDForObjectIdentification() As enumUseUniqueIDForObjectIdentification

        Get
            Return Me.menUniqueIDForObjectIdentificationUsage
        End Get
        Set(ByVal value As enumUseUniqueIDForObjectIdentification)
            Me.menUniqueIDForObjectIdentificationUsage = value
        End Set
    End Property


#End Region

#Region "Reporting Options"
    <Category("3. Reporting Options"), Description("The Mail server to be used to send notification alerts and synchronisation reports.")>
    Public Property MailServer() As String
        Get
            Return msMailServer
        End Get
        Set(ByVal value As String)
            msMailServer = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("3. Reporting Options"), Description("The username used for sending the mail to the server. Leave empty for current credentials.")> Public Property MailUser() As String
        Get
            Return msMailUser
        End Get
        Set(ByVal value As String)
            msMailUser = value
            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' PasswordPropertyText only masks the value in the property grid. The field holds the text as
    ''' given.
    ''' </summary>
    <PasswordPropertyText(True), Category("3. Reporting Options"), Description("The password for authentication of the mail user.")> Public Property MailPassword() As String
        Get
            Return msMailPassword
        End Get
        Set(ByVal value As String)
            msMailPassword = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("3. Reporting Options"), Description("The recipient of the alert and report mails. You can add multiple recipients using colon ';' as delimiter, e.g.: me@system.com;you@system.com")> Public Property MailRecipient() As String
        Get
            Return msMailRecipient
        End Get
        Set(ByVal value As String)
            msMailRecipient = value
            RaiseEvent Changed()
        End Set
    End Property

    <Category("3. Reporting Options"), Description("The sender and return adress of the alert and report mails")> Public Property MailSender() As String
        Get
            Return msMailSender
        End Get
        Set(ByVal value As String)
            msMailSender = value
            RaiseEvent Changed()
        End Set
    End Property


    ''' <summary>
    ''' The grid shows MailOptions, but serialisation uses the property name
    ''' OnlySendReportOnChanges. The default is SendReportsOnChanges from the field initializer.
    ''' </summary>
    <DisplayName("MailOptions"), Category("3. Reporting Options"), Description("If set to TRUE a report will onyl be send using mail when there have been changes in the last synchronisation. If TRUE then a report is send everytime.")> Public Property OnlySendReportOnChanges() As enumMailOptions
        Get
            Return Me.mmailOption
        End Get
        Set(ByVal value As enumMailOptions)
            Me.mmailOption = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("3. Reporting Options"), Description("If set to TRUE the email report will include the logfile of the synchronization as an attachement."), DisplayName("AttachLogFile")> Public Property AttachLogFile() As Boolean
        Get
            Return Me.mbBlnAttachLogFile
        End Get
        Set(ByVal value As Boolean)
            Me.mbBlnAttachLogFile = value
            RaiseEvent Changed()
        End Set
    End Property

#End Region

#Region "Data Source and search filter options"

    ''' <summary>
    ''' The Editor attribute hooks the connection wizard into the grid. Assigning here replaces the
    ''' object that also backs SourceContainers and excludeDNList, and does not raise Changed.
    ''' </summary>
    <Category("5. Data Source"), Description("The source directory server to query and to load object data from. This option allows you to use a wizard for setting the connection values."), DisplayName(" Source Connection"), Editor(GetType(DirectoyConnectionDesigner), GetType(System.Drawing.Design.UITypeEditor))> Public Property SourceConnection() As SourceDirectoryConnection
        Get
            Return Me.mSourceDirectoryConnection
        End Get
        Set(ByVal value As SourceDirectoryConnection)
            Me.mSourceDirectoryConnection = value
        End Set
    End Property
    ''' <summary>
    ''' The list is kept on the source connection object, not in a field of this class, so assigning
    ''' a different SourceConnection also swaps the exclusion list.
    ''' </summary>
    <Browsable(False), Category("5. Data Source"), Description("Defined here the subcontainers to exclude from the synchronisation in LDAP DN form, e.g. 'cn=me,ou=you,dc=domain,dc=com'. If the path to the object contains any of the values defined here, it will be excluded.")> Public Property excludeDNList() As String()
        Get
            Return Me.mSourceDirectoryConnection.ExcludeContainerDNList
        End Get
        Set(ByVal value As String())
            Me.mSourceDirectoryConnection.ExcludeContainerDNList = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("5. Data Source"), Description("The LDAP Query executed to find source object - use standard LDAP query syntax - the source object class will be added automatically to the query.")> Public Property SourceLDAPCondition() As String
        Get
            Return mstrSourceLDAPCondition
        End Get
        Set(ByVal value As String)
            mstrSourceLDAPCondition = value

            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' A second, hidden view of the same source connection, typed as DirectoryConnection. The
    ''' setter converts the assigned value to the SourceDirectoryConnection field type implicitly.
    ''' </summary>
    <Category("5. Data Source"), Description("Select those containers in the source directory that you want to be quried."), Browsable(False)> Public Property SourceContainers() As DirectoryConnection
        Get
            Return mSourceDirectoryConnection
        End Get
        Set(ByVal value As DirectoryConnection)
            Me.mSourceDirectoryConnection = value
            RaiseEvent Changed()
        End Set
    End Property

    <Category("5. Data Source"), Description("Defines the object type that is being searched for in the source directory")> Public Property SourceObjectClass() As String
        Get
            ' A blank or Nothing class becomes "user" on read and is written back.
            If Me.msSourceObjectClass = "" Then Me.msSourceObjectClass = "user"
            Return msSourceObjectClass
        End Get
        Set(value As String)
            Me.msSourceObjectClass = value
            RaiseEvent Changed()
        End Set
    End Property

#End Region




    ''' <summary>
    ''' Starts as Subtree from the field initializer.
    ''' </summary>
    <Category("5. Data Source"), Description("Defines how the search for objects below the sourceContainer will be carried out.")> Public Property SourceSearchScope() As System.DirectoryServices.SearchScope
        Get
            Return Me.menSearchScope
        End Get
        Set(ByVal value As System.DirectoryServices.SearchScope)
            Me.menSearchScope = value
            RaiseEvent Changed()
        End Set
    End Property
#Region "Attribute Mapping"
    <Description("Define here all mapping from source object properties to destination object properties. You can use direct mappings or valid VBScript, where you can connect to the source object using 'srcObj' and the destination object using 'destObj'. Refer to the help for more information."), DisplayName("AttributeFlowRules"), Category("7. Object Mapping and Attribute Flow")> Public Property FieldMapping() As AttributeMappings
        Get
            ' Created on first read, so callers can add mappings without a Nothing check. Later
            ' reads return the same instance.
            If Me.mFieldMapping Is Nothing Then Me.mFieldMapping = New AttributeMappings
            Return Me.mFieldMapping
        End Get
        Set(ByVal value As AttributeMappings)
            Me.mFieldMapping = value
            RaiseEvent Changed()
        End Set
    End Property

    <Description("A list of source and destination object identifying attribute names for resolving mapping of existing object and for resolving ReferenceDNs."), Category("7. Object Mapping and Attribute Flow")> _
        Public Property ObjectUniqueIdentifyingAttributeMapping() As ObjectUniqueIdentifyingAttributeMappings
        Get
            ' Created lazily like FieldMapping. RedundantObjectOptions reads it through this
            ' getter, so it is never Nothing there.
            If mObjectUniqueIdentifyingAttributeMappings Is Nothing Then mObjectUniqueIdentifyingAttributeMappings = New ObjectUniqueIdentifyingAttributeMappings
            Return Me.mObjectUniqueIdentifyingAttributeMappings
        End Get
        Set(ByVal value As ObjectUniqueIdentifyingAttributeMappings)
            Me.mObjectUniqueIdentifyingAttributeMappings = value
            RaiseEvent Changed()
        End Set
    End Property

    <DisplayName("SourceObjectUniqueMappingAttributeName"), Browsable(False), Category("7. Object Mapping and Attribute Flow"), Description("The field used to map a source object to the destination object / can be the RDN identifier. Attribute value must be unique. Determines whether a object already exists in the destination directory.")> Public Property MapField() As String
        Get
            Return msMapField
        End Get
        Set(ByVal value As String)
            msMapField = value
            RaiseEvent Changed()
        End Set
    End Property


#End Region
#Region "Destination"
    ''' <summary>
    ''' An array of destinations, Nothing until assigned. The setter does not raise Changed.
    ''' </summary>
    <DisplayName(" Destination Connection"), Category("6. Data Destination"), Description("The destination directory server(s) to store the replicated object data to. This option allows you to use a wizard for setting the connection values for each destination server.")> Public Property DestinationConnection() As DestinationDirectoryConnection()
        Get
            Return mDestinationConnection
        End Get
        Set(ByVal value As DestinationDirectoryConnection())
            mDestinationConnection = value
        End Set
    End Property
    <Category("6. Data Destination"), Description("The type of object to create for each source object (e.g. USER, CONTACT, ...).")> Public Property DestObjectClass() As String
        Get
            ' A blank or Nothing class becomes "user". RedundantObjectOptions uses this value to
            ' pick the identifying mapping.
            If Me.msDestObjectClass = "" Then Me.msDestObjectClass = "user"
            Return msDestObjectClass
        End Get
        Set(ByVal value As String)
            msDestObjectClass = value
            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' The value is stored only when an identifying mapping exists for the current DestObjectClass,
    ''' so set the mapping and class first. Otherwise the assignment is dropped and the previous
    ''' option stays. Setting it never raises Changed.
    ''' </summary>
    <Category("4. Synchronization Options"), Description("Sets the way, how searching for deleted or excluded object will be searched for. For Full Synchronizations ReverseLookUp will be carried out. - You must first set the unique identifying object mapping before changing this option.")> Public Property RedundantObjectOptions() As enumRedundantOptions
        Get
            Return Me.mRedundantObjectOptions
        End Get
        Set(ByVal value As enumRedundantOptions)
            ' Looks up the mapping by DestObjectClass, whose getter falls back to "user".
            Dim mapping As ObjectUniqueIdentifyingAttributeMapping = Me.ObjectUniqueIdentifyingAttributeMapping.GetMappingForDestinationObjectClass(Me.DestObjectClass)
            If mapping Is Nothing Then
                Exit Property
            ElseIf value = enumRedundantOptions.useExchange55isDeletedSearch Then
                ' Shows a modal message box and leaves the option unchanged.
                MsgBox("The RedundanOptionSetting: useExchange55isDeletedSearch is currently not supported by this version", MsgBoxStyle.OkOnly)
                Exit Property
            ElseIf mapping.SourceValue.ToUpper = "cn" And Me.SynchronisationType = enumSynchronisationType.DeltaSynch Then
                MsgBox("The unique identifying object mapping is set to CN which in DeltaSynch is only used temporarily during the creation of the objects in the destination directory. You should change the setting to mail(ADDRESS) or distinguishedName  ( -> Select Go To Object Mapping and Attribute Flow by the property mask of the data mapping wizard from the designer)", MsgBoxStyle.OkOnly)
                Exit Property
            End If

            If value = enumRedundantOptions.useExchange55isDeletedSearch AndAlso Me.SourceConnection.BindingOptions <> AuthenticationTypes.None Then
                Me.mRedundantObjectOptions = enumRedundantOptions.useReverseLookup
            Else
                Me.mRedundantObjectOptions = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A blank qualifier becomes "OU" on read and is stored back, so the default is persisted;
    ''' DestObjectCategoryRDNAttributeName below does the same.
    ''' </summary>
    <Category("6. Data Destination"), Description("Depends on the DestObjectClass, e.g. in Active Directory: CN for contacts, user, .. ; OU for orgUnits, ...")> Public Property DestObjectCategoryRDNQualifier() As String
        Get
            If Me.msDestObjectCategoryRDNQualifier = "" Then Me.msDestObjectCategoryRDNQualifier = "OU"
            Return Me.msDestObjectCategoryRDNQualifier
        End Get
        Set(ByVal value As String)
            Me.msDestObjectCategoryRDNQualifier = value
            RaiseEvent Changed()
        End Set
    End Property
    <Category("6. Data Destination"), Description("Depends on the DestObjectClass, e.g. in Active Directory: CN for contacts, user, .. ; OU for orgUnits, ..., but rdn for Exchange 5.5, ...")> Public Property DestObjectCategoryRDNAttributeName() As String
        Get
            If Me.msDestObjectCategoryRDNAttributeName = "" Then Me.msDestObjectCategoryRDNAttributeName = "OU"
            Return Me.msDestObjectCategoryRDNAttributeName
        End Get
        Set(ByVal value As String)
            Me.msDestObjectCategoryRDNAttributeName = value
            RaiseEvent Changed()
        End Set
    End Property
    ''' <summary>
    ''' Starts as Nothing until servers are assigned.
    ''' </summary>
    <DisplayName("ExtraDirectoriesToCheckForUniqueFieldValues"), Category("6. Data Destination"), Description("If there is any additional directory server where the singularity fields of objects need to be checked (Fieldmappings) for uniqueness (e.g. another Exchange organisation which uses the same email domain) you can specify it the full qualified distinguishedNames including the server in the format: LDAP://myserver, LDAP://serverX/o=myOrg, LDAP://12.12.12.12/ou=contacts,dc=test,dc=com, ...")> Public Property DestAdditionalServerToCheckForMailAddresses() As DirectoryConnection()
        Get
            Return Me.mDestAdditionalServerToCheckForMailAddresses
        End Get
        Set(ByVal value As DirectoryConnection())
            Me.mDestAdditionalServerToCheckForMailAddresses = value
            RaiseEvent Changed()
        End Set
    End Property

    ''' <summary>
    ''' The default usnChanged pairs with ObjectDeltaSynchronizationFieldName's default.
    ''' </summary>
    <Category("6. Data Destination"), Description("The property of the target object used to store the source objects change indicator (e.g.: usnChanged) - required for object delta comparison. Leave blank if you do not want to store object delta information.")> Public Property DestSynchInfoField() As String
        Get
            Return Me.msDestSynchInfoField
        End Get
        Set(ByVal value As String)
            Me.msDestSynchInfoField = value
            RaiseEvent Changed()
        End Set
    End Property
#End Region
#End Region
    ''' <summary>
    ''' Makes a deep copy by serialising this object to an XML string and deserialising it into a
    ''' new instance. Only public read/write properties are copied, so handlers of Changed are not.
    ''' Serialisation runs the lazy getters, so generated defaults such as uniqueID are fixed into
    ''' both objects. The copy's setters run again, so Name is sanitised again and
    ''' RedundantObjectOptions repeats its checks.
    ''' </summary>
    Public Function CreateCopy() As Synchronisation
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(Synchronisation))
        Dim strWriter As StringWriter = New StringWriter()
        serializer.Serialize(strWriter, Me)
        strWriter.Flush()
        Dim deserializer As XmlSerializer = New XmlSerializer(GetType(Synchronisation))
        ' Reads back the complete XML text collected by the writer.
        Dim strReader As StringReader = New StringReader(strWriter.ToString)
        Dim copy As Synchronisation = CType(deserializer.Deserialize(strReader), Synchronisation)
        strWriter.Close()
        strReader.Close()
        Return copy
    End Function
#Region "Enumerations"
    ''' <summary>
    ''' DoNotCompress (0) is the value a new instance starts with.
    ''' </summary>
    Public Enum enumCompressionOptions As Integer
        DoNotCompress = 0
        CompressKeepOriginal = 1
        CompressDeleteOriginal = 2
    End Enum
    ''' <summary>
    ''' The field initializer selects SendReportsOnChanges, not the zero member.
    ''' </summary>
    Public Enum enumMailOptions As Integer
        DoNotSendReports = 0
        SendReportsOnChanges = 1
        AlwaysSendReports = 2
    End Enum
    ''' <summary>
    ''' useReverseLookup (0) is the initial option. The RedundantObjectOptions setter refuses
    ''' useExchange55isDeletedSearch.
    ''' </summary>
    Public Enum enumRedundantOptions As Integer
        useReverseLookup = 0
        useActiveDirectoryTombStoneFunctionality = 1
        useExchange55isDeletedSearch = 2
    End Enum
    ''' <summary>
    ''' DeltaSynch (0) is the default, and it is the type that triggers the CN mapping message in
    ''' RedundantObjectOptions.
    ''' </summary>
    Public Enum enumSynchronisationType As Integer
        DeltaSynch = 0
        FullSyncButStoreDeltaInformation = 1
        FullSynch = 2
    End Enum
    ''' <summary>
    ''' All (0) is the starting mode.
    ''' </summary>
    Public Enum enumUpdateMode As Integer
        All = 0
        OnlyCreate = 1
        OnlyUpdate = 2
        OnlyCreateAndUpdate = 3
        OnlyDelete = 4
    End Enum
    ''' <summary>
    ''' DoNotUse (0) is the starting value.
    ''' </summary>
    Public Enum enumUseUniqueIDForObjectIdentification As Integer
        DoNotUse = 0
        OnlyWrite = 1
        WriteAndUseForReverseLookUp = 2
    End Enum
#End Region
End Class
