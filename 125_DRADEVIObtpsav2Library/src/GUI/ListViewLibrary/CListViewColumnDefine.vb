' Describes a list view column's name, title, width, alignment, visibility, sort order and
' position in a form XmlSerializer can store; a typed collection holds the definitions. The
' collection's Add stamps each column's OrderIndex with its position, and both Copy and
' GetDisplayColumnDefineCollection rebuild through Add, so copies are renumbered from 0.
Imports System.Xml.Serialization

Namespace GUI.ListViewLibrary
<Serializable()> _
    Public Class CListViewColumnDefine

        ''' <summary>
        ''' Member-wise copy; the new object shares only the strings with this one.
        ''' </summary>
        Public Function Copy() As CListViewColumnDefine
            Dim ret As New CListViewColumnDefine
            ret.ColumnName = Me.ColumnName
            ret.CompareMode = Me.CompareMode
            ret.Display = Me.Display
            ret.OrderIndex = Me.OrderIndex
            ret.m_TextAlign = Me.TextAlign
            ret.m_Title = Me.Title
            ret.m_Width = Me.Width
            ret.m_SortOrder = Me.m_SortOrder
            Return ret
        End Function

        Public Sub New()

        End Sub

        Public Sub New(ByVal _ColumnName As String, _
                       ByVal _Title As String, _
                       ByVal _Width As Integer, _
                       Optional ByVal _TextAlign As System.Windows.Forms.HorizontalAlignment = Windows.Forms.HorizontalAlignment.Left, _
                       Optional ByVal _CompareMode As CListViewControl.EComparerMode = CListViewControl.EComparerMode.String)

            Me.m_ColumnName = _ColumnName
            Me.m_Title = _Title
            Me.m_Width = _Width
            Me.m_TextAlign = _TextAlign
            Me.m_CompareMode = _CompareMode
        End Sub

        Private m_ColumnName As String

        Public Property ColumnName() As String
            Get
                Return Me.m_ColumnName
            End Get
            Set(ByVal Value As String)
                Me.m_ColumnName = Value
            End Set
        End Property

        Private m_Title As String

        ''' <summary>
        ''' Because of XmlIgnore the title is not written to XML, so a definition loaded from a file
        ''' has a Nothing title until it is set again.
        ''' </summary>
        <XmlIgnore()> Public Property Title() As String
            Get
                Return Me.m_Title
            End Get
            Set(ByVal Value As String)
                Me.m_Title = Value
            End Set
        End Property

        ''' <summary>
        ''' None means the column is not currently sorted.
        ''' </summary>
        Private m_SortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.None

        Public Property CurrentSortOrder() As System.Windows.Forms.SortOrder
            Get
                Return Me.m_SortOrder
            End Get
            Set(ByVal Value As System.Windows.Forms.SortOrder)
                Me.m_SortOrder = Value
            End Set
        End Property

        Private m_Width As Integer


        Public Property Width() As Integer
            Get
                Return Me.m_Width
            End Get
            Set(ByVal Value As Integer)
                Me.m_Width = Value
            End Set
        End Property

        Private m_TextAlign As System.Windows.Forms.HorizontalAlignment

        Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
            Get
                Return Me.m_TextAlign
            End Get
            Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
                Me.m_TextAlign = Value
            End Set
        End Property

        ''' <summary>
        ''' Columns are visible by default; GetDisplayColumnDefineCollection keeps only those with
        ''' Display True.
        ''' </summary>
        Private m_Display As Boolean = True

        Public Property Display() As Boolean
            Get
                Return Me.m_Display
            End Get
            Set(ByVal Value As Boolean)
                Me.m_Display = Value
            End Set
        End Property

        Private m_CompareMode As CListViewControl.EComparerMode

        Public Property CompareMode() As CListViewControl.EComparerMode
            Get
                Return Me.m_CompareMode
            End Get
            Set(ByVal Value As CListViewControl.EComparerMode)

            End Set
        End Property

        ''' <summary>
        ''' Position of the column as assigned by the collection's Add.
        ''' </summary>
        Private m_OrderIndex As Integer = 0

        Public Property OrderIndex() As Integer
            Get
                Return Me.m_OrderIndex
            End Get
            Set(ByVal Value As Integer)
                Me.m_OrderIndex = Value
            End Set
        End Property

    End Class

    <Serializable()> _
    Public Class CListViewColumnDefineCollection
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CListViewColumnDefine
            Get
                Return CType(Me.List.Item(index), CListViewColumnDefine)
            End Get
            Set(ByVal Value As CListViewColumnDefine)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Case-sensitive linear search that returns the first column whose name matches; Nothing
        ''' for a Nothing or empty name or when no column matches.
        ''' </summary>
        Public ReadOnly Property ItemByColumnName(ByVal _ColumnName As String) As CListViewColumnDefine
            Get
                If _ColumnName Is Nothing OrElse "".Equals(_ColumnName) Then
                    Return Nothing
                End If
                For i As Integer = 0 To (Me.Count - 1)
                    If _ColumnName.Equals(Me.Item(i).ColumnName) Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Same search as ItemByColumnName but returns the position, or -1 when there is no match.
        ''' </summary>
        Public Function GetColumnIndexByName(ByVal _ColumnName As String) As Integer
            If _ColumnName Is Nothing OrElse "".Equals(_ColumnName) Then
                Return -1
            End If
            For i As Integer = 0 To (Me.Count - 1)
                If _ColumnName.Equals(Me.Item(i).ColumnName) Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Overwrites the column's OrderIndex with its position at the end of the list, so
        ''' appending to a list of 3 gives OrderIndex 3.
        ''' </summary>
        Public Function Add(ByVal value As CListViewColumnDefine) As Integer
            value.OrderIndex = Me.Count
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CListViewColumnDefine) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Unlike Add, Insert leaves OrderIndex unchanged, so indices of inserted or shifted items
        ''' no longer match their positions.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CListViewColumnDefine)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CListViewColumnDefine)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CListViewColumnDefine) As Boolean
            ' If value is not of type CListViewColumnDefine, this will return false.
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Deep copy built through Add, so the copy's OrderIndex values run 0, 1, 2 in list order
        ''' whatever the originals held.
        ''' </summary>
        Public Function Copy() As CListViewColumnDefineCollection
            Dim ret As New CListViewColumnDefineCollection
            For i As Integer = 0 To (Me.Count - 1)
                ret.Add(Me.Item(i).Copy)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Copies of the visible columns only, renumbered through Add; hiding the middle one of
        ''' three columns gives two copies with OrderIndex 0 and 1.
        ''' </summary>
        Public Function GetDisplayColumnDefineCollection() As CListViewColumnDefineCollection
            Dim ret As New CListViewColumnDefineCollection
            For i As Integer = 0 To (Me.Count - 1)
                If Me.Item(i).Display Then
                    ret.Add(Me.Item(i).Copy)
                End If
            Next
            Return ret
        End Function

        Public Property SortColumnIndex() As Integer
            Get

            End Get
            Set(ByVal Value As Integer)

            End Set
        End Property
    End Class
End Namespace
