' A typed list of CAuthenticationServerInfo entries, built on CollectionBase and serialized to XML
' as AuthenticationServerInfoList. The list wrappers pass straight to the inner list. Copy,
' Equals, IsError and IsEdited walk the items in index order and call each entry's own method.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter

Namespace UserAuth.Parameter
  <System.Xml.Serialization.XmlTypeAttribute( _
    TypeName:="AuthenticationServerInfoList" _
  )> _
  Public Class CAuthenticationServerInfoList
    Inherits CollectionBase


    Public Default Property Item(ByVal index As Integer) As CAuthenticationServerInfo
      Get
        Return MyBase.List(index)
      End Get
      Set(ByVal Value As CAuthenticationServerInfo)
        MyBase.List(index) = Value
      End Set
    End Property

    Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
      Return MyBase.List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove go through the inner list, which uses Object.Equals. The typed
    ''' Equals overload does not override Object.Equals, so matching is by reference rather than by
    ''' field values.
    ''' </summary>
    Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
      Return MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
      MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CAuthenticationServerInfo)
      MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
      Return MyBase.List.Contains(value)
    End Function

    Public Function Copy() As CAuthenticationServerInfoList
      Dim node As CAuthenticationServerInfoList = New CAuthenticationServerInfoList()
      For idx As Integer = 0 To Count - 1
        ' Each element is copied through its own Copy, so the new list holds separate entry
        ' objects in the same order.
        node.Add(Me(idx).Copy)
      Next
      Return node
    End Function

    Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
      If objInfo Is Nothing Then Return False
      If objInfo.Count <> Me.Count Then Return False
      For idx As Integer = 0 To Count - 1
        ' The comparison is positional, so the same entries in a different order make the lists
        ' unequal.
        If Not objInfo(idx).Equals(Me(idx)) Then Return False
      Next
      Return True
    End Function

    Public Function IsError() As Boolean
      For idx As Integer = 0 To Count - 1
        ' The scan returns at the first entry in an error state; an empty list gives False.
        If Me(idx).IsError() Then Return True
      Next
      Return False
    End Function

    Public Function IsEdited() As Boolean
      For idx As Integer = 0 To Count - 1
        ' This is the same scan for edit states: it returns True as soon as one entry is Modified,
        ' Appended or Deleted.
        If Me(idx).IsEdited Then Return True
      Next
      Return False
    End Function
  End Class

End Namespace
