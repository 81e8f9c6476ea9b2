' Typed collection of CWinsServer on CollectionBase, with lookups by the Index and Priority text
' fields. Copy and Equals work element by element in list order, and every add, insert, remove or
' search forwards to the inner List.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
Public Class CWinsServerList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Each entry is copied with CWinsServer.Copy, so the new list holds new server objects in the
    ''' same order.
    ''' </summary>
    Public Shadows Function Copy() As CWinsServerList
        Dim _List As New CWinsServerList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            _List.Add(Me(i).Copy)
        Next
        Return _List
    End Function

    ''' <summary>
    ''' Element-wise and order-sensitive: a list of Primary then Secondary differs from Secondary
    ''' then Primary. A Nothing argument returns False.
    ''' </summary>
    Public Shadows Function Equals(ByVal objInfo As CWinsServerList) As Boolean
        If objInfo Is Nothing Then Return False
        If Not (objInfo.Count = Me.Count) Then Return False

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Not (objInfo(i).Equals(Me(i))) Then Return False
        Next

        Return True
    End Function

    ''' <summary>
    ''' Linear scan returning the first entry whose Index matches, or Nothing. With entries indexed
    ''' "1" and "2", passing "2" returns the second; with duplicate indexes the earlier one wins.
    ''' </summary>
    Public Function GetItemByIndex(ByVal _Index As String) As CWinsServer
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me(i).Index = _Index Then
                Return (Me(i))
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same first-match rule as GetItemByIndex; passing CWinsServer.Priority_Secondary returns the
    ''' first Secondary entry, or Nothing if there is none.
    ''' </summary>
    Public Function GetItemByPriority(ByVal _Priority As String) As CWinsServer
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me(i).Priority = _Priority Then
                Return (Me(i))
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Gives serialized entries the element name Server, matching the XmlArrayItem name used for
    ''' WinsServerList in CWins.
    ''' </summary>
    <XmlElement("Server")> _
    Default Public Property Item(ByVal index As Integer) As CWinsServer
        Get
            Return CType(List.Item(index), CWinsServer)
        End Get
        Set(ByVal Value As CWinsServer)
            List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CWinsServer) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CWinsServer) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CWinsServer)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' List.Remove matches by reference because CWinsServer does not override Object.Equals, so an
    ''' equal copy is not removed; the same holds for IndexOf and Contains.
    ''' </summary>
    Public Sub Remove(ByVal value As CWinsServer)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CWinsServer) As Boolean
        Return List.Contains(value)
    End Function


End Class
End Namespace
