' Fills a ListView with one SYSATROListViewItem per directory entry, either from the immediate
' children of a root entry or from a DirectorySearcher query. Setting RootDirectoryEntry clears
' the list and count and then calls Connect, while Find clears and refills the list itself. The
' search options are held in fields, set through properties and read only when Find runs, so they
' must be assigned before calling it. Count reports how many items the last load added. The
' selected and checked properties cast items back to read their entries.
Namespace DrasaRio
Public Class SYSATROListView

    Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Dim imgCollection As ImageList
        imgCollection = imglstSmall

        For Each bmp As Bitmap In imgCollection.Images
            Dim lastBmp As Bitmap
            lastBmp = CType(imgCollection.Images(imgCollection.Images.Count - 1), Bitmap)

            For row As Integer = 0 To lastBmp.Width - 1
                For col As Integer = 0 To lastBmp.Height - 1
                    lastBmp.SetPixel(row, col, bmp.GetPixel(row, col))
                Next
            Next

        Next
    End Sub

    Private WithEvents mDirectoryEntry As System.DirectoryServices.DirectoryEntry
    ''' <summary>
    ''' Holds the number of items added by the most recent load. The RootDirectoryEntry setter and
    ''' Find reset it, but Connect does not.
    ''' </summary>
    Private mCount As Integer
    Public Property RootDirectoryEntry() As System.DirectoryServices.DirectoryEntry
        Get
            Return mDirectoryEntry
        End Get
        Set(ByVal Value As System.DirectoryServices.DirectoryEntry)
            mDirectoryEntry = Value
            ' The clear and reset also run when Value is Nothing, so assigning Nothing empties the
            ' view and leaves Count at 0.
            Me.Items.Clear()
            mCount = 0

            If Not Value Is Nothing Then
                Me.Connect(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Connect adds items without clearing the list or resetting mCount, so calling it directly
    ''' after an earlier load grows both. Any exception is shown in a message box, and items added
    ''' before the failure stay in the list.
    ''' </summary>
    Public Sub Connect(ByVal value As System.DirectoryServices.DirectoryEntry)
        Try
            Dim de As System.DirectoryServices.DirectoryEntry
            For Each de In value.Children
                mCount += 1

                Dim lvi As New SYSATROListViewItem()
                Me.Items.Add(lvi)
                lvi.DirectoryEntry = de
            Next
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return mCount
        End Get
    End Property

    Private mFilter As String
    Private mSearchScope As System.DirectoryServices.SearchScope
    Private mSizeLimit As Integer
    Private mPageSize As Integer
    Private mReferralChasing As System.DirectoryServices.ReferralChasingOption
    Private mCacheResults As Boolean
    ''' <summary>
    ''' Applies every stored option to a new searcher rooted at DE. It then replaces the list with
    ''' one item per result.
    ''' </summary>
    Public Sub Find(ByVal DE As System.DirectoryServices.DirectoryEntry)
        Dim newItem As SYSATROListViewItem
        Dim mySearcher As New System.DirectoryServices.DirectorySearcher(DE)

        mySearcher.Filter = mFilter
        ' A PageSize of 0 leaves the searcher's default in place, so paging is used only when a
        ' positive size was set.
        If mPageSize <> 0 Then
            mySearcher.PageSize = mPageSize
        End If
        mySearcher.ReferralChasing = mReferralChasing

        mySearcher.CacheResults = mCacheResults

        mySearcher.SizeLimit = mSizeLimit
        mySearcher.SearchScope = mSearchScope

        ' The count is reset before the Try. If the search fails partway, Count matches only the
        ' items added before the exception.
        mCount = 0
        Try
            Me.Items.Clear()
            Dim srcItem As System.DirectoryServices.SearchResult

            ' Using disposes the result collection once the loop ends, even when an exception
            ' leaves it early.
            Using results As System.DirectoryServices.SearchResultCollection = mySearcher.FindAll()
                For Each srcItem In results
                    mCount += 1

                    newItem = New SYSATROListViewItem()
                    Me.Items.Add(newItem)
                    newItem.DirectoryEntry = srcItem.GetDirectoryEntry
                Next
            End Using
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Property Filter() As String
        Get
            Return mFilter
        End Get
        Set(ByVal Value As String)
            mFilter = Value
        End Set
    End Property

    Public Property SearchScope() As System.DirectoryServices.SearchScope
        Get
            Return mSearchScope
        End Get
        Set(ByVal Value As System.DirectoryServices.SearchScope)
            mSearchScope = Value
        End Set
    End Property

    Public Property SizeLimit() As Integer
        Get
            Return mSizeLimit
        End Get
        Set(ByVal Value As Integer)
            mSizeLimit = Value
        End Set
    End Property

    Public Property PageSize() As Integer
        Get
            Return mPageSize
        End Get
        Set(ByVal Value As Integer)
            mPageSize = Value
        End Set
    End Property

    Public Property ReferralChasing() As System.DirectoryServices.ReferralChasingOption
        Get
            Return mReferralChasing
        End Get
        Set(ByVal Value As System.DirectoryServices.ReferralChasingOption)
            mReferralChasing = Value
        End Set
    End Property

    Public Property CacheResults() As Boolean
        Get
            Return mCacheResults
        End Get
        Set(ByVal Value As Boolean)
            mCacheResults = Value
        End Set
    End Property

    ''' <summary>
    ''' Every item must be a SYSATROListViewItem, or the cast throws. Returns an empty list when nothing
    ''' is selected.
    ''' </summary>
    Public ReadOnly Property SelectedDirectoryEntries() As ArrayList
        Get
            Dim value As New ArrayList

            Dim curItem As SYSATROListViewItem
            Dim iItem As System.Windows.Forms.ListViewItem

            For Each iItem In Me.SelectedItems
                curItem = CType(iItem, SYSATROListViewItem)
                value.Add(curItem.DirectoryEntry)
            Next

            Return value
        End Get
    End Property

    ''' <summary>
    ''' Returns the entry of the first item in SelectedItems. With nothing selected the loop never
    ''' runs, and the property returns Nothing. As above, the cast throws if the item is not a
    ''' SYSATROListViewItem.
    ''' </summary>
    Public ReadOnly Property SelectedDirectoryEntry() As System.DirectoryServices.DirectoryEntry
        Get
            Dim selItem As SYSATROListViewItem
            Dim iItem As System.Windows.Forms.ListViewItem

            For Each iItem In Me.SelectedItems
                selItem = CType(iItem, SYSATROListViewItem)
                Return selItem.DirectoryEntry
            Next
        End Get
    End Property

    ''' <summary>
    ''' CheckedItems is filled only when the list shows check boxes, so otherwise this returns an
    ''' empty list. Each checked item must be a SYSATROListViewItem, or the cast throws.
    ''' </summary>
    Public ReadOnly Property CheckedDirectoryEntries() As ArrayList
        Get
            Dim curItem As SYSATROListViewItem
            Dim iItem As System.Windows.Forms.ListViewItem
            Dim value As New ArrayList


            For Each iItem In Me.CheckedItems
                curItem = CType(iItem, SYSATROListViewItem)
                value.Add(curItem.DirectoryEntry)
            Next

            Return value
        End Get
    End Property
End Class
End Namespace
