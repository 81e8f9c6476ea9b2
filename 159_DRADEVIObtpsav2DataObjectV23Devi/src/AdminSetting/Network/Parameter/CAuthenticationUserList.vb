' Typed, ordered collection of CAuthenticationUser entries built on CollectionBase, whose inner
' List holds the items. Copy and Equals extend the entry class's per-element copy and comparison
' to the whole list.
Namespace AdminSetting.Network.Parameter
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUserList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                ' List returns Object, which is converted to CAuthenticationUser; an index outside
                ' 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return List.Item(index)
            End Get
            Set(ByVal Value As CAuthenticationUser)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through List, which compares with Object.Equals; the
        ''' typed Equals of CAuthenticationUser does not override it, so matching is by reference,
        ''' not by field values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            Contains = List.Contains(value)
        End Function

    #Region "Add_NTLM"
    #Region "Copy(), Equals()"
        Public Function Copy() As CAuthenticationUserList
            'Copy()
            Dim ret As New CAuthenticationUserList
            Dim loopCnt As Integer
            For loopCnt = 0 To Count - 1
                ' Each element's own Copy is called, so the new list holds new entries rather than
                ' shared references.
                ret.Add(Me(loopCnt).Copy)
            Next
            Copy = ret
        End Function

        Public Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            'Equals()
            If objInfo Is Nothing Then
                Equals = False
                Exit Function
            End If
            ' Lists of different lengths are unequal without looking at entries; two empty lists
            ' compare equal.
            If objInfo.Count <> Count Then
                Equals = False
                Exit Function
            End If
            Dim loopCnt As Integer
            For loopCnt = 0 To Count - 1
                ' Comparison is by position, so the same users in a different order make the lists
                ' unequal.
                If objInfo.Item(loopCnt).Equals(Me.Item(loopCnt)) = False Then
                    Equals = False
                    Exit Function
                End If
            Next
            Equals = True
        End Function
    #End Region
    #End Region
    End Class
End Namespace
