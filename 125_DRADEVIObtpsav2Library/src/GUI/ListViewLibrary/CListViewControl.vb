' Sets up a WinForms ListView in details view and sorts it when a column is clicked. InitListView
' builds the visible headers from a CListViewColumnDefineCollection, stores each definition's
' compare mode and installs this object as the item sorter. SortColumn changes the stored order of
' the clicked column and runs the ListView's sort, which calls Compare for pairs of items. Compare
' maps the displayed column to its definition to choose how the cell text is compared. The sort
' column, the compare modes and each definition's CurrentSortOrder are the state these calls
' share.
Imports System.Collections
Imports System.Windows.Forms


Namespace GUI.ListViewLibrary
    Public Class CListViewControl : Implements IComparer

#Region "field"
        ''' <summary>
        ''' SortColumn calls into this ListView, so InitListView, or Copy from an object that has
        ''' run it, must come first.
        ''' </summary>
        Private m_ListView As ListView
        Private m_ListViewColumnDefineCollection As CListViewColumnDefineCollection
        Private m_Comparer As CListViewComparer
        ' ソートをする列
        Private myColumn As Integer
        ' Compare Mode for each column (String, Integer, DateTime or IPAddress) 
        Private myColumnModes() As EComparerMode
#End Region

#Region "Copy"
        ''' <summary>
        ''' The new object refers to the same ListView as this one, and its column definitions come
        ''' from the collection's own Copy method.
        ''' </summary>
        Public Function Copy() As CListViewControl
            Dim myObj As New CListViewControl
            myObj.m_ListView = Me.m_ListView
            myObj.m_ListViewColumnDefineCollection = Me.m_ListViewColumnDefineCollection.Copy
            myObj.Column = Me.Column
            If Not Me.ColumnMode Is Nothing Then
                ' The new object's getter returns an empty list because its mode array has not
                ' been sized yet. This object's modes are appended, and the setter then rebuilds
                ' the array, which is empty when there are no modes.
                Dim modes As ArrayList = myObj.ColumnMode
                For i As Integer = 0 To Me.ColumnMode.Count - 1
                    modes.Add(Me.ColumnMode(i))
                Next
                myObj.ColumnMode = modes
            End If
            Return myObj
        End Function
#End Region

#Region "constructuor"
        Public Sub New()
            m_ListViewColumnDefineCollection = New CListViewColumnDefineCollection
        End Sub
        Public Sub New(ByVal _ListViewColumnDefineCollection As CListViewColumnDefineCollection)
            m_ListViewColumnDefineCollection = _ListViewColumnDefineCollection
        End Sub
#End Region

#Region "InitListView"
        Public Sub InitListView(ByRef _listView As ListView)
            m_ListView = _listView
            With m_ListView
                '各種プロパティを设定
                .SuspendLayout()
                .View = View.Details
                .MultiSelect = True
                .GridLines = True
                .CheckBoxes = False
                .HideSelection = False
                .FullRowSelect = True
                .HoverSelection = False

                .HeaderStyle = ColumnHeaderStyle.Clickable
                ' Only definitions with Display True become headers, so a header's position
                ' differs from its definition index whenever an earlier column is hidden; this
                ' list records which definitions were added.
                Dim m_ListHeaderIndex As New Collections.ArrayList
                Dim i As Integer
                .Columns.Clear()
                For i = 0 To m_ListViewColumnDefineCollection.Count - 1
                    ' If True then the column will be displayed, Otherwise it is left appart
                    If m_ListViewColumnDefineCollection(i).Display = True Then
                        ' ヘッダーを追加 
                        .Columns.Add(m_ListViewColumnDefineCollection(i).Title, m_ListViewColumnDefineCollection(i).Width, m_ListViewColumnDefineCollection(i).TextAlign)
                        m_ListHeaderIndex.Add(i)
                    End If
                Next

                Dim totalColumnWidth As Integer = 0
                Dim jj As Integer
                ' Sums the widths of the headers just added; jj runs over header positions, and
                ' their count equals the number of displayed definitions.
                For jj = 0 To m_ListHeaderIndex.Count - 1
                    totalColumnWidth = totalColumnWidth + .Columns(jj).Width
                Next

                ' Any space left in the control's width goes to the last header, less 5 pixels.
                ' Example: a width of 500 with headers of 100 and 150 leaves 250, so the last
                ' header grows from 150 to 395. When the headers already fill the width, nothing
                ' changes.
                Dim offset As Integer = .Width - totalColumnWidth
                If offset > 0 Then
                    .Columns(.Columns.Count - 1).Width += offset - 5
                End If

                .ResumeLayout()
            End With
            ' The mode array is indexed by definition, hidden ones included, unlike the headers,
            ' so Compare converts the displayed column before reading it.
            ReDim myColumnModes(0 To m_ListViewColumnDefineCollection.Count - 1)
            For i As Integer = 0 To myColumnModes.Length - 1
                myColumnModes(i) = m_ListViewColumnDefineCollection(i).CompareMode
            Next i
            m_ListView.ListViewItemSorter = Me
        End Sub
#End Region

#Region "public property"
        Public Property ListViewColumnDefineCollection() As CListViewColumnDefineCollection
            Get
                Return m_ListViewColumnDefineCollection
            End Get
            Set(ByVal Value As CListViewColumnDefineCollection)
                m_ListViewColumnDefineCollection = Value
            End Set
        End Property

#Region "Column"
        ''' <summary>
        ''' Holds the last column passed to SortColumn, which compares against it to tell a repeated
        ''' click from a click on a new column.
        ''' </summary>
        Property Column() As Integer
            Get
                ' ソートをする列を返す
                Return myColumn
            End Get
            Set(ByVal Value As Integer)
                'ソートをする列を设定する
                myColumn = Value
            End Set
        End Property
#End Region

#Region "ColumnMode"
        ''' <summary>
        ''' The getter returns a new ArrayList built from the modes, which is empty before
        ''' InitListView or the setter has run, so editing that list changes nothing until it is
        ''' assigned back. The setter resizes the array to the list's count and converts each item
        ''' to EComparerMode.
        ''' </summary>
        Property ColumnMode() As ArrayList
            Get
                Dim array As ArrayList = New ArrayList
                If Not (myColumnModes Is Nothing) Then
                    For i As Integer = 0 To myColumnModes.Length - 1
                        array.Add(myColumnModes(i))
                    Next i
                End If
                Return array
            End Get
            Set(ByVal Value As ArrayList)
                ReDim myColumnModes(0 To Value.Count - 1)
                For i As Integer = 0 To Value.Count - 1
                    myColumnModes(i) = CType(Value(i), EComparerMode)
                Next i
            End Set
        End Property
#End Region

#End Region

#Region "sort"
        ''' <summary>
        ''' ソート処理
        ''' </summary>
        ''' <param name="column">ソートをする列</param>
        ''' <remarks></remarks>
        Public Sub SortColumn(ByVal column As Integer)
            ' A repeated click toggles the order: Ascending becomes Descending, and None or
            ' Descending become Ascending. A click on another column always starts Ascending.
            ' myColumn starts at 0, so a first click on column 0 takes the toggle branch.
            If myColumn = column Then
                ' The column number indexes the definitions directly, the same index Compare reads
                ' CurrentSortOrder from; only the compare mode goes through
                ' convertDisplayColumnToDataColumn.
                If m_ListViewColumnDefineCollection(column).CurrentSortOrder = SortOrder.Ascending Then
                    m_ListViewColumnDefineCollection(column).CurrentSortOrder = SortOrder.Descending
                ElseIf m_ListViewColumnDefineCollection(column).CurrentSortOrder = SortOrder.None Then
                    m_ListViewColumnDefineCollection(column).CurrentSortOrder = SortOrder.Ascending
                ElseIf m_ListViewColumnDefineCollection(column).CurrentSortOrder = SortOrder.Descending Then
                    m_ListViewColumnDefineCollection(column).CurrentSortOrder = SortOrder.Ascending
                End If
            Else
                m_ListViewColumnDefineCollection(column).CurrentSortOrder = SortOrder.Ascending
            End If
            myColumn = column
            ' The sorter is set only for this Sort call and cleared afterwards, so items added
            ' later are not re-sorted by this comparer.
            m_ListView.ListViewItemSorter = Me
            m_ListView.Sort()
            m_ListView.ListViewItemSorter = Nothing
        End Sub
#End Region

#Region "convertDisplayColumnToDataColumn"
        ''' <summary>
        ''' Maps a header position to a definition index by counting definitions whose Display is
        ''' True. Example: with Display flags True, False, True, header 1 is reached at k = 2, so 2
        ''' is returned. If the position is never reached, idx keeps its initial 0.
        ''' </summary>
        Private Function convertDisplayColumnToDataColumn(ByVal displayColumn As Integer) As Integer
            Dim convertedColIndex As Integer = -1
            Dim idx As Integer

            For k As Integer = 0 To ListViewColumnDefineCollection.Count - 1
                If ListViewColumnDefineCollection(k).Display Then
                    convertedColIndex += 1
                End If
                If convertedColIndex = displayColumn Then
                    idx = k
                    Exit For
                End If
            Next
            Return idx
        End Function
#End Region

#Region "Compare"
        ' Compare 2 ListViewItems
        ' There's also a neat method to compare IP addresses by value
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' キャストに成功すれば、ListViewItemが返される
            Dim item1 As ListViewItem = CType(x, ListViewItem)
            Dim item2 As ListViewItem = CType(y, ListViewItem)
            Dim result As Integer = 0
            ' Find out what subitem is currently being compared.
            ' We move thru the list only once, So myColumn CAN change with one call to Sort() 
            Dim col As Integer = myColumn
            ' Find the mode used to compare that column
            Dim sortMode As EComparerMode
            ' The column is clamped to each item's last subitem index, so a row with fewer cells
            ' is compared on its last cell rather than failing on a missing one.
            If col > item1.SubItems.Count - 1 Then col = item1.SubItems.Count - 1  ' Should n t happen
            ' This test dissipates re-entrancy risks with SortColumn()
            If col > item2.SubItems.Count - 1 Then col = item2.SubItems.Count - 1

            ' Do the comparison
            Dim dataCol As Integer = convertDisplayColumnToDataColumn(col)
            ' When the mode array does not reach dataCol, sortMode keeps its zero default, which
            ' is the String member.
            If Not myColumnModes Is Nothing And myColumnModes.Length > dataCol Then
                sortMode = myColumnModes(dataCol)
            End If

            Select Case sortMode
                Case EComparerMode.String
                    ' String.Compare without options compares using the current culture and is
                    ' case-sensitive.
                    result = [String].Compare(item1.SubItems(col).Text, item2.SubItems(col).Text)

                Case EComparerMode.Integer
                    ' Both cells must parse as Int32; empty or non-numeric text makes Parse throw
                    ' during the sort.
                    result = Int32.Parse(item1.SubItems(col).Text).CompareTo(Int32.Parse(item2.SubItems(col).Text))

                Case EComparerMode.DateTime
                    ' Dates are parsed with the current culture's formats, and text that does not
                    ' parse throws.
                    result = DateTime.Compare(DateTime.Parse(item1.SubItems(col).Text), DateTime.Parse(item2.SubItems(col).Text))

                Case EComparerMode.IPAddress
                    result = [String].Compare(FormatIp(item1.SubItems(col).Text), FormatIp(item2.SubItems(col).Text))
            End Select
            ' Use thus syntax to take descending sort in count
            If m_ListViewColumnDefineCollection(col).CurrentSortOrder = SortOrder.Descending Then
                ' Descending flips the sign. The order is read from the definition at the display
                ' position, the index SortColumn wrote it to.
                result = -result
                ' Disable Ascending sort on refresh Repaint
            ElseIf m_ListViewColumnDefineCollection(col).CurrentSortOrder = SortOrder.None Then
                ' None makes every pair compare equal, so this column imposes no ordering.
                result = 0
            End If
            Return result
        End Function

        Private Function FormatIp(ByVal _ip As String) As String
            Dim tmpIp As String = _ip
            Dim ips() As String = tmpIp.Split(CChar("."))
            Dim loop1 As Integer
            For loop1 = 0 To ips.Length - 1
                If IsNumeric(ips(loop1)) Then
                    ips(loop1) = CInt(ips(loop1)).ToString("000")
                End If
            Next
            Dim rtnIP As String = String.Join(".", ips)
            Return rtnIP
        End Function

        ' Possible comparer modes
        Enum EComparerMode
            ''' <summary>
            ''' String is the zero value that Compare falls back to, so reordering these members
            ''' changes that fallback.
            ''' </summary>
            [String]
            [Integer]
            DateTime
            IPAddress
        End Enum
#End Region

    End Class
End Namespace
