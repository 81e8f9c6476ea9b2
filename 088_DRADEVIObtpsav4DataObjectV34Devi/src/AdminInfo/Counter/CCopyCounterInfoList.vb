Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter

  ''' <summary>
  ''' Danh sách các thông tin counter copy
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Counter")> _
Public Class CCopyCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "Enumeration"

    ''' <summary>
    ''' Only the member names matter. GetByType matches them as text against each item's Type, so
    ''' renaming a member stops it finding stored counters.
    ''' </summary>
    Enum ETotalCopyCounterType
        ' In trắng đen
        BwTotal

        'Tổng số trang màu toàn bộ
        FullColorTotal

        'Tổng số trang đen trắng của bản copy
        MonoColorTotal

        'Tổng số trang in 2 màu
        BiColorTotal
        Total

        'Tổng số trang in khổ lớn trắng đen
        BwLarge
        'Tổng số trang in khổ lớn full color copy
        FullColorLarge
        'Tổng số trang in khổ lớn màu đen của bản copy
        MonoColorLarge
        'Tổng số trang in khổ lớn 2 màu 
        BiColorLarge


    End Enum

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Public Properties"

  ''' <summary>
  ''' XmlSerializer needs this Integer indexer and the typed Add to write and rebuild the list. An
  ''' index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
  ''' </summary>
  Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
    Get
      Return CType(List(index), CCopyCounterInfo)
    End Get
    Set(ByVal Value As CCopyCounterInfo)
      List(index) = Value
    End Set
  End Property

#End Region

#Region "Public Methods"

    Public Function Add(ByVal value As CCopyCounterInfo) As Integer

        Add = List.Add(value)

    End Function

    ''' <summary>
    ''' CCopyCounterInfo only overloads Equals, so IndexOf, Contains and Remove match the same
    ''' instance, not a field-equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer

        IndexOf = List.IndexOf(value)

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)

        List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As CCopyCounterInfo)

        List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean

        Contains = List.Contains(value)

    End Function

#End Region

#Region "Public Method"

    Public Function Copy() As CCopyCounterInfoList
        Dim objInfoList As CCopyCounterInfoList = New CCopyCounterInfoList

        Dim index As Integer

        For index = 0 To Me.Count - 1
            ' Each item is copied through its own Copy, so a Nothing item throws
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
    Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If

        ' Order-sensitive: the same counters in a different order are unequal. Two empty lists are
        ' equal.
        If Not objInfo.Count = Me.Count Then
            Return False
        End If

        Dim index As Integer

        For index = 0 To Me.Count - 1
            If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the Count of the first item whose Type equals the member name, e.g. BwTotal with
    ''' Count "1234" gives 1234. Convert.ToInt64 throws FormatException on a Count such as "".
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long

        Dim Index As Integer
        Dim strCopyCounterType As String = _Type.ToString
        For Index = 0 To Me.Count - 1
            If Me.Item(Index).Type.Equals(strCopyCounterType) Then
                Return Convert.ToInt64(Me.Item(Index).Count)
            End If
        Next

        ' -1 means no item has this type.
        Return -1

    End Function


#End Region

End Class
End Namespace
