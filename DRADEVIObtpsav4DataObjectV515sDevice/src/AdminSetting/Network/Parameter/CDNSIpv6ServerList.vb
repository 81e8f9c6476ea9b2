' Typed list of CDnsServer entries for the IPv6 DNS servers, built on CollectionBase.
' XmlSerializer reads and writes the items through the typed Add and the integer indexer. Copy and
' Equals walk the items by position and rely on each CDnsServer's own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CDNSIpv6ServerList
        Inherits System.Collections.CollectionBase

        <XmlElement(ElementName:="Server")> _
        Default Public Property Item(ByVal index As Integer) As CDnsServer
            Get
                Return CType(List(index), CDnsServer)
            End Get
            Set(ByVal Value As CDnsServer)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDnsServer) As Integer
            ' CollectionBase's default validation rejects Nothing with ArgumentNullException;
            ' otherwise this returns the zero-based position of the new item.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CDnsServer) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDnsServer)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDnsServer)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDnsServer) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CDNSIpv6ServerList
            Dim objCopy As New CDNSIpv6ServerList()
            For i As Integer = 0 To Me.Count - 1
                ' Items are copied in index order, so the copy keeps the ordering that Equals
                ' depends on; an empty list gives an empty copy.
                objCopy.Add(Item(i).Copy())
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' Declared without Overloads, so VB treats it as shadowing the inherited Equals overloads
        ''' by name when called through a CDNSIpv6ServerList reference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDNSIpv6ServerList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Comparison is positional: lists holding the same servers in a different order,
                ' such as [A, B] and [B, A], are unequal.
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
