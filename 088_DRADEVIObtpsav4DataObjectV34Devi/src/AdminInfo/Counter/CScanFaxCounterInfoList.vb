Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
  
  ''' <summary>
  ''' Danh sách các thông tin counter scan/fax
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Counter")> _
Public Class CScanFaxCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "Enumeration"

    ''' <summary>
    ''' Member names are the lookup keys. GetByType compares each member's ToString with each item's
    ''' Type case-sensitively, so names must match the stored text exactly.
    ''' </summary>
    Enum ETotalScanFaxCounterType

        'Tổng số trang hình ảnh đọc được
        DocumentReadTotal
        'Tổng số trang hình ảnh khổ lớn đọc được
        DocumentReadLarge
        'Số fax máy nhận được
        FaxReceive
        'Tổng số fax gửi đi
        FaxSend
        'Tổng số trang in thường
        PrintTotal
        'Tổng số trang fax in
        FaxPrintTotal
        'Tổng số trang In ấn đen trắng của tài liệu scan
        ScanPrintBwTotal
        'Tổng số trang In ấn full color tài liệu scan
        ScanPrintColorTotal
        'Tổng số trang in khổ lớn
        PrintLarge
        'Tổng số trang in đen trắng của tài liệu scan khổ lớn đã in
        ScanPrintBwLarge
        'Tổng số trang in màu của tài liệu scan khổ lớn đã in
        ScanPrintColorLarge

    End Enum

#End Region

#Region " Constructor "

    ''' <summary>
    ''' XmlSerializer requires this public parameterless constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' The Integer indexer and typed Add are what XmlSerializer uses to serialize and rebuild this
    ''' collection.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CScanFaxCounterInfo
        Get
            Return CType(List(index), CScanFaxCounterInfo)
        End Get
        Set(ByVal Value As CScanFaxCounterInfo)
            List(index) = Value
        End Set
    End Property

#End Region

#Region "Public Methods"

    Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer

        Add = List.Add(value)

    End Function

    Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer

        IndexOf = List.IndexOf(value)

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)

        List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As CScanFaxCounterInfo)

        List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean

        Contains = List.Contains(value)

    End Function

#End Region

#Region "Public Method"

    Public Function Copy() As CScanFaxCounterInfoList
        Dim objInfoList As CScanFaxCounterInfoList = New CScanFaxCounterInfoList

        Dim index As Integer

        For index = 0 To Me.Count - 1
            ' Adds each item's Copy rather than the item itself. A Nothing item throws
            ' NullReferenceException.
            objInfoList.Add(Me(index).Copy())
        Next

        Return objInfoList

    End Function

#End Region

#Region " Overloads Function "

    ''' <summary>
    ''' comparison object
    ''' </summary>
    ''' <param name="objInfo">two objects</param>
    ''' <returns>true | false</returns>
    Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
        ' Nothing is never equal. Otherwise the counts must match and the items are compared
        ' pairwise by position.
        If objInfo Is Nothing Then
            Return False
        End If

        If Not objInfo.Count = Me.Count Then
            Return False
        End If

        Dim index As Integer

        For index = 0 To Me.Count - 1
            ' A Nothing item in objInfo throws NullReferenceException here.
            If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Linear scan in which the first match wins if a type appears twice. Example: FaxSend with an
    ''' item whose Count converts to 42 returns 42.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long

        Dim Index As Integer
        Dim strScanFaxCounterType As String = _Type.ToString
        For Index = 0 To Me.Count - 1
            If Me.Item(Index).Type.Equals(strScanFaxCounterType) Then
                ' Convert.ToInt64 fails if Count cannot be converted to a Long.
                Return Convert.ToInt64(Me.Item(Index).Count)
            End If
        Next

        ' An absent type yields -1, which callers must tell apart from a real count.
        Return -1

    End Function


#End Region

End Class
End Namespace
