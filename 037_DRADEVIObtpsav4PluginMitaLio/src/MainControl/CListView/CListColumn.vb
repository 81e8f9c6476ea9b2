' Describes one list-view column (its number, title, width, alignment and visibility) and builds a
' WinForms ColumnHeader from those values when constructed. Copy and Equals let callers snapshot a
' column layout and compare it later. AddColumn writes a visible column into a ListView's header
' collection.
Imports System.Windows.Forms

Namespace MainControl.CListView
    Public Class CListColumn
        Private myHeaderTitle As String
        Private myColumnWidth As Integer
        Private myTitleAlignment As HorizontalAlignment
        ''' <summary>
        ''' Built once in the constructor from the initial values; the setters for title, width and
        ''' alignment do not update it.
        ''' </summary>
        Private myColumnHeader As ColumnHeader
        Private myItemNo As Integer
        Private myColumnVisible As Boolean

        Public Property HeaderTitle() As String
            Get
                Return myHeaderTitle
            End Get
            Set(ByVal value As String)
                myHeaderTitle = value
            End Set
        End Property
        Public Property ColumnWidth() As Integer
            Get
                Return myColumnWidth
            End Get
            Set(ByVal value As Integer)
                myColumnWidth = value
            End Set
        End Property

        Public Property TitleAlignment() As HorizontalAlignment
            Get
                Return myTitleAlignment
            End Get
            Set(ByVal value As HorizontalAlignment)
                myTitleAlignment = value
            End Set
        End Property
        Public Property ColumnHeader() As ColumnHeader
            Get
                Return myColumnHeader
            End Get
            Set(ByVal value As ColumnHeader)
                myColumnHeader = value
            End Set
        End Property
        Public Property ColumnVisible() As Boolean
            Get
                Return myColumnVisible
            End Get
            Set(ByVal value As Boolean)
                myColumnVisible = value
            End Set
        End Property


        Public Property ItemNo() As Integer
            Get
                Return myItemNo
            End Get
            Set(ByVal value As Integer)
                myItemNo = value
            End Set
        End Property

        ''' <summary>
        ''' blnColumnVisible defaults to True, so a column is shown unless the caller says
        ''' otherwise.
        ''' </summary>
        Public Sub New(ByVal intItemNo As Integer, ByVal strHeader As String, ByVal intWidth As Integer, ByVal objHorizontalAlignment As HorizontalAlignment, Optional ByVal blnColumnVisible As Boolean = True)
            myItemNo = intItemNo
            myHeaderTitle = strHeader
            myColumnWidth = intWidth
            myTitleAlignment = objHorizontalAlignment

            myColumnHeader = New ColumnHeader()
            With myColumnHeader
                .Text = myHeaderTitle
                .Width = myColumnWidth
                .TextAlign = myTitleAlignment
            End With
            myColumnVisible = blnColumnVisible
        End Sub

        Public Function Copy() As CListColumn
            Dim copied As CListColumn
            ' The constructor builds a fresh header, which is then replaced by this column's own
            ' ColumnHeader, so the original and the copy share one header instance.
            copied = New CListColumn(ItemNo, HeaderTitle, ColumnWidth, TitleAlignment)
            With copied
                .ColumnVisible = ColumnVisible
                .ColumnHeader = ColumnHeader
            End With
            Return copied
        End Function


        ''' <summary>
        ''' An overload taking a CListColumn, not an override of Object.Equals; objInfo and
        ''' HeaderTitle must be non-null. The header is compared with ColumnHeader.Equals, so a
        ''' column made by Copy, which shares the instance, compares equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CListColumn) As Boolean
            With objInfo
                If Not Me.ItemNo.Equals(.ItemNo) Then Return False
                If Not Me.HeaderTitle.Equals(.HeaderTitle) Then Return False
                If Not Me.ColumnWidth.Equals(.ColumnWidth) Then Return False
                If Not Me.TitleAlignment.Equals(.TitleAlignment) Then Return False
                If Not Me.ColumnVisible.Equals(.ColumnVisible) Then Return False
                If Not Me.ColumnHeader.Equals(.ColumnHeader) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Adds a new header built from the stored title, width and alignment, not myColumnHeader.
        ''' Hidden columns add nothing, so the columns after them move one place left in the
        ''' ListView.
        ''' </summary>
        Public Sub AddColumn(ByRef objHeaderCollection As ListView.ColumnHeaderCollection)
            If myColumnVisible Then
                objHeaderCollection.Add(myHeaderTitle, myColumnWidth, myTitleAlignment)
            End If
        End Sub

    End Class
End Namespace
