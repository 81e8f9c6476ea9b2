' Typed, ordered collection of CAutoConfig entries on CollectionBase. Copy produces a list of
' copied entries, and Equals compares entries by position.
Namespace AdminSetting.Network.Parameter
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfigList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                ' The Object from List is converted to CAutoConfig; an index outside 0 to Count -
                ' 1 throws ArgumentOutOfRangeException.
                Return List.Item(index)
            End Get
            Set(ByVal Value As CAutoConfig)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CAutoConfig) As Integer
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' Lookups through List use Object.Equals, which the typed Equals of CAutoConfig does not
        ''' override, so IndexOf, Contains and Remove find only the same instance, not a copy with
        ''' equal values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAutoConfig)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAutoConfig) As Boolean
            Contains = List.Contains(value)
        End Function


    #Region "Add_Ver1.5"
    #Region "Copy(), Equals()"
        Public Function Copy() As CAutoConfigList
            'Copy()
            Dim ret As New CAutoConfigList
            Dim loopCnt As Integer
            ' For an empty list Count - 1 is -1, so the loop body never runs and an empty list is
            ' returned.
            For loopCnt = 0 To Count - 1
                ret.Add(Me(loopCnt).Copy)
            Next
            Copy = ret
        End Function

        Public Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            'Equals()
            If objInfo Is Nothing Then
                Equals = False
                Exit Function
            End If
            ' A Nothing or different-length list is unequal before any entry is compared.
            If objInfo.Count <> Count Then
                Equals = False
                Exit Function
            End If
            Dim loopCnt As Integer
            For loopCnt = 0 To Count - 1
                ' Entry i here is compared with entry i of objInfo, so the order of entries
                ' matters.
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
