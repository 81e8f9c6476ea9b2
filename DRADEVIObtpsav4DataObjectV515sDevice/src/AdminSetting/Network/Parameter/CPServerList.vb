' Stores CPServer entries in order on CollectionBase with typed access. It also supplies a deep
' Copy, a position-by-position Equals and a first-match lookup by the Index string.
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> Public Class CPServerList : Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CPServer
            Get
                ' DirectCast raises InvalidCastException if a non-CPServer object reached the list
                ' through its IList interface.
                Return DirectCast(Me.List.Item(index), CPServer)
            End Get
            Set(ByVal Value As CPServer)
                Me.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPServer) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CPServer) As Integer
            ' IndexOf, Remove and Contains match by reference, because CPServer overloads Equals
            ' rather than overriding Equals(Object).
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPServer)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPServer)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPServer) As Boolean
            Return (Me.List.Contains(value))
        End Function

        Public Function Copy() As CPServerList

            Dim objInfo As New CPServerList()
            For i As Integer = 0 To Me.Count - 1
                ' Each server is duplicated with CPServer.Copy, which also copies its queue list,
                ' so the result shares no entries with this list.
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo
        End Function


        Public Overloads Function Equals(ByVal objInfo As CPServerList) As Boolean

            If objInfo Is Nothing Then Return False
            ' Unequal counts return False at once. Otherwise, entries must match at the same
            ' positions.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' IndexからPServerオブジェクト取得
        ''' </summary>
        ''' <param name="_Index">取得するPServerオブジェクトのIndex</param>
        ''' <returns>取得したPServerオブジェクト　存在しない場合NULL</returns>
        Public Function GetItemByIndex(ByVal _Index As String) As CPServer

            ' Returns the first entry whose Index equals the argument, or Nothing when none does.
            ' Later entries with a duplicate Index are never reached.
            For intIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intIndex).Index = _Index Then
                    Return Me.Item(intIndex)
                End If
            Next
            Return Nothing

        End Function

    End Class
End Namespace
