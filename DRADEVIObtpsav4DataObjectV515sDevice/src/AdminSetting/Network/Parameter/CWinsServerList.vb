' A typed list of CWinsServer entries built on CollectionBase. Its inner List holds the items,
' while this class adds typed access, a deep Copy, positional Equals, and lookups by an entry's
' Index or Priority text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CWinsServerList
    Inherits CollectionBase

    Public Sub New()
    End Sub

#Region "Indexer"
    <XmlElement(ElementName:="Server")> _
    Public Default Property Item(ByVal index As Integer) As CWinsServer
        Get
            Return CType(Me.List(index), CWinsServer)
        End Get

        Set(ByVal value As CWinsServer)
            Me.List(index) = value
        End Set
    End Property
#End Region

#Region "Method"
    Public Function Add(ByVal value As CWinsServer) As Integer
        ' The List returns the position where the item was stored, for example 0 for the first Add
        ' on an empty list.
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CWinsServer) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CWinsServer)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CWinsServer)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CWinsServer) As Boolean
        Return Me.List.Contains(value)
    End Function

    Public Overloads Function Copy() As CWinsServerList
        Dim myObj As New CWinsServerList()
        ' Each entry is cloned with CWinsServer.Copy, so the new list shares no server objects
        ' with this one.
        For i As Integer = 0 To Me.Count - 1
            myObj.Add(Me.Item(i).Copy())
        Next
        Return myObj
    End Function

    ''' <summary>
    ''' Order matters: [A, B] and [B, A] are unequal even with identical entries. Each comparison
    ''' calls Equals on objInfo's entry, so a Nothing entry there throws.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWinsServerList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
        Next
        Return True
    End Function

    ' Version 4.0
    Public Function GetItemByIndex(ByVal [_Index] As String) As CWinsServer
        ' Index means the entry's Index text, not its list position. With entries whose Index
        ' values are "1" and "2", GetItemByIndex("2") returns the second. The first match wins,
        ' and Nothing comes back when none matches.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Index = [_Index] Then
                Return Me.Item(i)
            End If
        Next
        Return Nothing
    End Function
    ' End Version 4.0

    ' Version 4.0
    Public Function GetItemByPriority(ByVal [_Priority] As String) As CWinsServer
        ' Returns the first entry whose Priority text matches exactly, for example "Primary", or
        ' Nothing when none does.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).Priority = [_Priority] Then
                Return Me.Item(i)
            End If
        Next
        Return Nothing
    End Function
    ' End Version 4.0
#End Region
End Class
End Namespace
