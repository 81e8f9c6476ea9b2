' A typed list of print counter items built on CollectionBase, serialized as a repeated XML
' element. The typed members pass straight through to the inner List. Copy and Equals walk the
' items by index. GetByType finds a counter by matching an enum member name against each item's
' Type string and returns that item's Count as a Long.
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
  
  ''' <summary>
  ''' Danh sách các thông tin in
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Counter")> _
Public Class CPrintCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "Enumeration"
    ''' <summary>
    ''' GetByType searches for the member's name as text, so renaming a member changes which Type
    ''' string it finds.
    ''' </summary>
    Enum ETotalPrintCounterType
        'In đen trắng
        BwTotal
        'In màu toàn bộ
        FullColorTotal
        'In màu (2 màu) một phần
        BiColorTotal
        'Tổng số kích thước
        Total
        'Tổng số trang in khổ lớn
        BwLarge
        'Tổng số trang in khổ lớn full color
        FullColorLarge
        'Tổng số trang in khổ lớn bicolor
        BiColorLarge
    End Enum

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region


#Region "Public Properties"

  Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
    Get
      Return CType(List(index), CPrintCounterInfo)
    End Get
    Set(ByVal Value As CPrintCounterInfo)
      List(index) = Value
    End Set
  End Property

#End Region

#Region "Public Methods"

  Public Function Add(ByVal value As CPrintCounterInfo) As Integer

    ' Returns the zero-based position where the item was stored.
    Add = List.Add(value)

  End Function

  Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer

    IndexOf = List.IndexOf(value)

  End Function

  Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)

    List.Insert(index, value)

  End Sub

  Public Sub Remove(ByVal value As CPrintCounterInfo)

    List.Remove(value)

  End Sub

  Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean

    Contains = List.Contains(value)

  End Function

#End Region

#Region "Public Method"

  Public Function Copy() As CPrintCounterInfoList
    Dim objInfoList As CPrintCounterInfoList = New CPrintCounterInfoList

    Dim index As Integer

    For index = 0 To Me.Count - 1
      ' Each item is duplicated through its own Copy, so the new list shares no items with this
      ' one.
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
  Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
    ' A Nothing argument returns False instead of throwing.
    If objInfo Is Nothing Then
      Return False
    End If

    ' Lists of different lengths are unequal; two empty lists are equal.
    If Not objInfo.Count = Me.Count Then
      Return False
    End If

    Dim index As Integer

    For index = 0 To Me.Count - 1
      ' Compares by position, so the same items in a different order make the lists unequal.
      If Not objInfo.Item(index).Equals(Me.Item(index)) Then
        Return False
      End If
    Next
    Return True
  End Function

  Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long

    Dim Index As Integer
    ' Enum ToString gives the member name; for example, ETotalPrintCounterType.FullColorTotal
    ' yields "FullColorTotal".
    Dim strPrintCounterType As String = _Type.ToString
    For Index = 0 To Me.Count - 1
      ' The first item whose Type matches exactly, including case, wins; later items with the same
      ' Type are never read.
      If Me.Item(Index).Type.Equals(strPrintCounterType) Then
        ' Count is stored as a string and must hold an integer: "1520" becomes 1520, while text
        ' that does not parse makes Convert.ToInt64 throw FormatException.
        Return Convert.ToInt64(Me.Item(Index).Count)
      End If
    Next

    ' -1 signals that no item has the requested type, which is also the result for an empty list.
    Return -1

  End Function
#End Region

End Class
End Namespace
