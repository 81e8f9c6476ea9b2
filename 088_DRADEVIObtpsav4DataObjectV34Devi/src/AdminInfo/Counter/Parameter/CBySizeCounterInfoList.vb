' A typed list of by-size counter entries built on CollectionBase, serialized as a repeated XML
' element. Copy and Equals walk the items by index using each item's own Copy and typed Equals.
' GetByType turns an EComSizeCode member into its name, finds the first item whose SizeCode
' matches, and returns that item's Count as a Long, or -1 if none matches.
Imports System.Collections
Namespace AdminInfo.Counter.Parameter

  ''' <summary>
  ''' Danh sách thông tin tổng số in phân theo kích thước
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Counter.Parameter")> _
  Public Class CBySizeCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "Enumeration"

    ''' <summary>
    ''' The member names are the SizeCode strings GetByType looks up; for example, In8_1_2x11
    ''' matches SizeCode "In8_1_2x11", so renaming a member changes the lookup.
    ''' </summary>
    Enum EComSizeCode
      A3
      B4
      A4
      B5
      A5
      B6
      A6
      Fls1
      Fls2
      Fls3
      Fls4
      Fls5
      Fls6
      In11x17
      In8_1_2x14
      In8_1_2x11
      In7_1_4x10_1_2
      In5_1_2x8_1_2
      JapanesePostCard
      Unknown
    End Enum

#End Region

#Region " Constructor "

    Public Sub New()
      MyBase.New()
    End Sub

#End Region

#Region "Public Properties"

    Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
      Get
        Return CType(List(index), CBySizeCounterInfo)
      End Get
      Set(ByVal Value As CBySizeCounterInfo)
        List(index) = Value
      End Set
    End Property

#End Region

#Region "Public Methods"

    Public Function Add(ByVal value As CBySizeCounterInfo) As Integer

      ' Returns the zero-based position of the added item.
      Add = List.Add(value)

    End Function

    Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer

      ' CBySizeCounterInfo does not override Equals(Object), so IndexOf, Contains and Remove find
      ' an item only by reference, not by equal field values.
      IndexOf = List.IndexOf(value)

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)

      List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As CBySizeCounterInfo)

      List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean

      Contains = List.Contains(value)

    End Function

#End Region

#Region "Public Method"

    Public Function Copy() As CBySizeCounterInfoList
      Dim objInfoList As CBySizeCounterInfoList = New CBySizeCounterInfoList

      Dim index As Integer

      For index = 0 To Me.Count - 1
        ' Copies each item, so the new list shares no entries with this one.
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
    Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
      ' A Nothing argument returns False instead of throwing.
      If objInfo Is Nothing Then
        Return False
      End If

      If Not objInfo.Count = Me.Count Then
        Return False
      End If

      Dim index As Integer

      For index = 0 To Me.Count - 1
        ' Compares by position using the typed item Equals, so the same entries in another order
        ' are unequal.
        If Not objInfo.Item(index).Equals(Me.Item(index)) Then
          Return False
        End If
      Next
      Return True
    End Function

    Public Function GetByType(ByVal _Type As EComSizeCode) As Long

      Dim Index As Integer
      ' For example, EComSizeCode.B5 becomes "B5".
      Dim strSizeCode As String = _Type.ToString
      For Index = 0 To Me.Count - 1
        ' Exact, case-sensitive match on SizeCode; the first matching item wins.
        If Me.Item(Index).SizeCode.Equals(strSizeCode) Then
          ' Count must parse as an integer, such as "300" giving 300; otherwise Convert.ToInt64
          ' throws FormatException.
          Return Convert.ToInt64(Me.Item(Index).Count)
        End If
      Next

      ' -1 means no entry has that size code.
      Return -1

    End Function

#End Region

  End Class
End Namespace
