' A typed list of total counter items built on CollectionBase, serialized as a repeated XML
' element. Copy and Equals walk the items by index. GetByType finds the first item whose Type
' string equals an ETotalCounterType2 member name, converts its Count string to a Long, and
' returns -1 when nothing matches.
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
  
  ''' <summary>
  ''' Danh sách các thông tin counter tổng
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Counter")> _
Public Class CTotalCounterInfoList
  Inherits System.Collections.CollectionBase

#Region "Enumeration"

  ''' <summary>
  ''' The member names are the Type strings that GetByType looks for; for example, DuplexTotal
  ''' matches an item whose Type is "DuplexTotal".
  ''' </summary>
  Enum ETotalCounterType2
    Total
    DuplexTotal
    Document
    Paper
    TotalLarge
  End Enum
#End Region

#Region " Constructor "

  Public Sub New()
    MyBase.New()
  End Sub

#End Region


#Region "Public Properties"

  Default Public Property Item(ByVal index As Integer) As CTotalCounterInfo
    Get
      Return CType(List(index), CTotalCounterInfo)
    End Get
    Set(ByVal Value As CTotalCounterInfo)
      List(index) = Value
    End Set
  End Property

#End Region

#Region "Public Methods"

  Public Function Add(ByVal value As CTotalCounterInfo) As Integer

    ' Returns the zero-based position of the added item.
    Add = List.Add(value)

  End Function

  Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer

    IndexOf = List.IndexOf(value)

  End Function

  Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)

    List.Insert(index, value)

  End Sub

  Public Sub Remove(ByVal value As CTotalCounterInfo)

    List.Remove(value)

  End Sub

  Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean

    Contains = List.Contains(value)

  End Function

#End Region

#Region "Public Method"

  Public Function Copy() As CTotalCounterInfoList
    Dim objInfoList As CTotalCounterInfoList = New CTotalCounterInfoList

    Dim index As Integer

    For index = 0 To Me.Count - 1
      ' Copies each item through its own Copy, so the result is independent of this list's items.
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
  Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
    ' A Nothing argument gives False instead of an exception.
    If objInfo Is Nothing Then
      Return False
    End If

    If Not objInfo.Count = Me.Count Then
      Return False
    End If

    Dim index As Integer

    For index = 0 To Me.Count - 1
      ' Compares by position, so reordered lists are unequal.
      If Not objInfo.Item(index).Equals(Me.Item(index)) Then
        Return False
      End If
    Next
    Return True
  End Function

  Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long

    Dim Index As Integer
    ' ToString returns the member name, such as "TotalLarge".
    Dim strPrintCounterType As String = _Type.ToString
    For Index = 0 To Me.Count - 1
      If Me.Item(Index).Type.Equals(strPrintCounterType) Then
        ' Count must parse as an integer; for example, "42" gives 42, and anything else makes
        ' Convert.ToInt64 throw FormatException.
        Return Convert.ToInt64(Me.Item(Index).Count)
      End If
    Next

    ' Reached only when no item matches, including on an empty list.
    Return -1

  End Function

#End Region

End Class
End Namespace
