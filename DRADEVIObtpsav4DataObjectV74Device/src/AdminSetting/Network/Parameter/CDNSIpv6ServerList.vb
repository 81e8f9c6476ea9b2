' A strongly typed CollectionBase of CDnsServer entries that casts on read. Copy clones every
' element through CDnsServer.Copy, and Equals compares elements by position. CDns holds one of
' these under the element name Ipv6ServerList and calls both methods when it copies or compares
' itself.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
   Public Class CDNSIpv6ServerList
        Inherits System.Collections.CollectionBase

        <XmlElement(ElementName:="Server")> _
        Default Public Property Item(ByVal index As Integer) As CDnsServer
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List.Item(index), CDnsServer)
            End Get
            Set(ByVal Value As CDnsServer)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDnsServer) As Integer
            ' Returns the zero-based position where the entry was appended, e.g. 2 when the list
            ' already held two servers.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CDnsServer) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDnsServer)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDnsServer)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDnsServer) As Boolean
            Return (List.Contains(value))
        End Function
        Public Function Copy() As CDNSIpv6ServerList
            Dim objList As New CDNSIpv6ServerList()
            ' Builds a new list by adding each element's own Copy, so the result is a separate
            ' list object; an empty source yields an empty list.
            For num As Integer = 0 To Count - 1
                objList.Add(Item(num).Copy())
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Nothing gives False, and the counts must match. Element i of objInfo is then compared
        ''' with element i here, so the same servers in a different order are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDNSIpv6ServerList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Count) Then
                Return False
            End If
            For num As Integer = 0 To Count - 1
                If objInfo.Item(num).Equals(Item(num)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
