' Typed list of CWinsServer on CollectionBase, with wrappers that forward to the inner List
' through a DirectCast. Besides positional Copy and Equals, it offers lookups by a server's Index
' or Priority string, each a linear scan that returns the first match or Nothing.
Namespace AdminSetting.Network.Parameter
    ''' CWinsServerList
    ''' <summary>
    ''' CWinsServerList クラス
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="ServerList")> _
    Public Class CWinsServerList
        Inherits CollectionBase

        <Xml.Serialization.XmlElement(ElementName:="Server")> _
        Default Public Property Item(ByVal index As Integer) As CWinsServer
            Get
                ' DirectCast throws InvalidCastException if something other than a CWinsServer was
                ' put in through the untyped IList interface.
                Return DirectCast(List(index), CWinsServer)
            End Get
            Set(ByVal value As CWinsServer)
                List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CWinsServer) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Remove and Contains use Object.Equals, which CWinsServer does not override, so
        ''' they find the same instance only.
        ''' </summary>
        Public Function IndexOf(ByVal value As CWinsServer) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CWinsServer)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CWinsServer)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CWinsServer) As Boolean
            Return List.Contains(value)
        End Function
        Public Function Copy() As CWinsServerList
            Dim winsServerList As New CWinsServerList
            For i As Integer = 0 To Me.Count - 1
                winsServerList.Add(Me(i).Copy)
            Next
            Return winsServerList
        End Function
        ''' <summary>
        ''' Lists are equal only with the same count and pairwise equal servers at each position.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWinsServerList) As Boolean
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Me.Count Then
                    Return False
                Else
                    For i As Integer = 0 To Me.Count - 1
                        If Not objInfo.Item(i).Equals(Me(i)) Then
                            Return False
                        End If
                    Next
                End If
            End If
            Return True
        End Function
        ''' <summary>
        ''' Index is a key, not a position: in a list whose first server has Index "2",
        ''' GetItemByIndex("2") returns that first server. With duplicate keys only the first is
        ''' found.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CWinsServer
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Index = _Index Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Asking for Priority_Primary returns the first server whose Priority is "Primary";
        ''' Nothing means none matched.
        ''' </summary>
        Public Function GetItemByPriority(ByVal _Priority As String) As CWinsServer
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Priority = _Priority Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function


    End Class
End Namespace
