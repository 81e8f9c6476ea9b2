' Typed CollectionBase list of CDnsServer entries used for the IPv4 DNS servers, with the same
' positional Copy and Equals as the IPv6 list. The Shadows indexer returns CDnsServer rather than
' Object. Together with the typed Add, it is what XmlSerializer uses to write the items and
' rebuild them.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlTypeAttribute("ServerList")> _
    Public Class CDNSServerList
        Inherits CollectionBase

        ''' <summary>
        ''' [VB.BUG]VB.NET側で親クラスのIndexerを隠蔽＆型を置き換え
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElementAttribute("Server")> _
        Default Public Shadows Property Item(ByVal index As Integer) As CDnsServer
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List.Item(index), CDnsServer)
            End Get
            Set(ByVal value As CDnsServer)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CDnsServer) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CDnsServer) As Integer
            ' IndexOf, Contains and Remove match through Object.Equals(Object), not the typed
            ' Equals below, so their results depend on whether CDnsServer overrides that method.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDnsServer)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDnsServer)
            ' CollectionBase throws ArgumentException when the value is not in the list, rather
            ' than doing nothing.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDnsServer) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDNSServerList
            Dim objInfo As New CDNSServerList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDNSServerList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' A size mismatch returns before any item is compared, and two empty lists compare
            ' equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' The argument's item is the receiver of Equals, so a Nothing item in objInfo
                ' raises NullReferenceException.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
