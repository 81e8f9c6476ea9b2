' Holds one list-view column's settings: item number, header text, width, alignment and
' visibility. The constructor builds a ColumnHeader from the initial values. AddColumn, however,
' adds a visible column to a ListView's header collection from the stored title, width and
' alignment, not from that ColumnHeader. Copy and Equals work field by field and treat the
' ColumnHeader by reference.
Imports System.Windows.Forms

Namespace MainControl.CListView
    Public Class CListColumn

#Region "Member Variables"

        Private myHeaderTitle As String                 'Header title of a column
        Private myColumnWidth As Int32                  'Column width
        Private myTitleAlignment As HorizontalAlignment 'Header title's alignment
        ''' <summary>
        ''' The constructor builds this from the initial title, width and alignment; later property
        ''' changes are not passed on to it.
        ''' </summary>
        Private myColumnHeader As ColumnHeader          'Column header
        Private myItemNo As Int32                       'Column's number
        ''' <summary>
        ''' Decides whether AddColumn adds the column at all.
        ''' </summary>
        Private myColumnVisible As Boolean              ' Column visible

#End Region

#Region "Properties"

        Public Property HeaderTitle() As String
            Get
                Return Me.myHeaderTitle
            End Get
            Set(ByVal value As String)
                ' Changing the title here does not update ColumnHeader.Text, while AddColumn reads
                ' this field. The width and alignment setters behave the same way.
                Me.myHeaderTitle = value
            End Set
        End Property

        Public Property ColumnWidth() As Int32
            Get
                Return Me.myColumnWidth
            End Get
            Set(ByVal value As Int32)
                Me.myColumnWidth = value
            End Set
        End Property

        Public Property TitleAlignment() As HorizontalAlignment
            Get
                Return Me.myTitleAlignment
            End Get
            Set(ByVal value As HorizontalAlignment)
                Me.myTitleAlignment = value
            End Set
        End Property

        Public Property ColumnHeader() As ColumnHeader
            Get
                Return Me.myColumnHeader
            End Get
            Set(ByVal value As ColumnHeader)
                Me.myColumnHeader = value
            End Set
        End Property

        Public Property ColumnVisible() As Boolean
            Get
                Return Me.myColumnVisible
            End Get
            Set(ByVal value As Boolean)
                Me.myColumnVisible = value
            End Set
        End Property

        Public Property ItemNo() As Int32
            Get
                Return Me.myItemNo
            End Get
            Set(ByVal value As Int32)
                Me.myItemNo = value
            End Set
        End Property
#End Region

#Region "Constructor"

        Public Sub New(ByVal intItemNo As Int32, ByVal strHeader As String, ByVal intWidth As Int32, _
            ByVal objHorizontalAlignment As HorizontalAlignment, Optional ByVal blnColumnVisible As Boolean = True)
            ' blnColumnVisible defaults to True, so columns are shown unless the caller says
            ' otherwise.
            Me.myItemNo = intItemNo
            Me.myHeaderTitle = strHeader
            Me.myColumnWidth = intWidth
            Me.myTitleAlignment = objHorizontalAlignment
            Me.myColumnHeader = New ColumnHeader
            Dim objColumnHeader As ColumnHeader = Me.myColumnHeader
            objColumnHeader.Text = Me.myHeaderTitle
            objColumnHeader.Width = Me.myColumnWidth
            objColumnHeader.TextAlign = Me.myTitleAlignment
            Me.myColumnVisible = blnColumnVisible
        End Sub

#End Region

#Region "Methods"

        Public Function Copy() As CListColumn
            ' The constructor makes a fresh ColumnHeader, but the initializer replaces it with
            ' this column's, so the original and the copy share one ColumnHeader object.
            Return New CListColumn(Me.ItemNo, Me.HeaderTitle, Me.ColumnWidth, Me.TitleAlignment) With {
                .ColumnVisible = Me.ColumnVisible,
                .ColumnHeader = Me.ColumnHeader}
        End Function

        ''' <summary>
        ''' objInfo and HeaderTitle must not be Nothing, since both are dereferenced. ColumnHeader
        ''' is compared with Object.Equals, which is reference identity for it. A Copy therefore
        ''' equals its source, while two columns built separately with the same values do not.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CListColumn) As Boolean
            With objInfo
                If CBool(Me.ItemNo.Equals(.ItemNo)) = False Then Return False
                If CBool(Me.HeaderTitle.Equals(.HeaderTitle)) = False Then Return False
                If CBool(Me.ColumnWidth.Equals(.ColumnWidth)) = False Then Return False
                If CBool(Me.TitleAlignment.Equals(.TitleAlignment)) = False Then Return False
                If CBool(Me.ColumnVisible.Equals(.ColumnVisible)) = False Then Return False
                If CBool(Me.ColumnHeader.Equals(.ColumnHeader)) = False Then Return False
            End With
            Return True
        End Function

        Public Sub AddColumn(ByRef objHeaderCollection As ListView.ColumnHeaderCollection)
            ' Hidden columns are skipped, so list positions can differ from ItemNo: with items 0,
            ' 1 and 2 and item 1 hidden, item 2 lands at position 1.
            If myColumnVisible = True Then
                objHeaderCollection.Add(myHeaderTitle, myColumnWidth, myTitleAlignment)
            End If
        End Sub

#End Region

    End Class
End Namespace
