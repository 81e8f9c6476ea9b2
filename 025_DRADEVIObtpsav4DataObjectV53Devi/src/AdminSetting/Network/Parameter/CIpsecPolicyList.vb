' A typed CollectionBase of CIpsecPolicyInfo entries kept in insertion order, with MAX_COUNT
' published as an upper bound of 10. Copy returns a new list of entry copies. Equals compares two
' lists by count and then position by position.
Namespace AdminSetting.Network.Parameter

    <Xml.Serialization.XmlType(TypeName:="IpsecPolicyList")> _
    Public Class CIpsecPolicyList

        Inherits CollectionBase

        ''' <summary>
        ''' No member of this class reads MAX_COUNT; Add and Insert do not consult it.
        ''' </summary>
        Public Const MAX_COUNT = 10
        Default Public Property Item(ByVal index As Integer) As CIpsecPolicyInfo
            Get
                Return CType(List(index), CIpsecPolicyInfo)
            End Get
            Set(ByVal Value As CIpsecPolicyInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CIpsecPolicyInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Matching is by reference, because CIpsecPolicyInfo does not override Object.Equals. An
        ''' equal-valued copy of an entry gives -1, and Remove of an absent entry raises
        ''' ArgumentException.
        ''' </summary>
        Public Function IndexOf(ByVal value As CIpsecPolicyInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecPolicyInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CIpsecPolicyInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CIpsecPolicyInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CIpsecPolicyList
            Dim objList As CIpsecPolicyList
            objList = New CIpsecPolicyList()
            For i As Integer = 0 To Count - 1
                objList.Add(Me(i).Copy)
            Next
            Return objList
        End Function

        Public Function Equals(ByVal objInfo As CIpsecPolicyList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Lists of different length are unequal at once, so a list of 3 against a list of 4
            ' returns False without comparing any entries.
            If objInfo.Count <> Me.Count Then Return False
            With objInfo
                For i As Integer = 0 To Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End With
            Return True
        End Function
    End Class
End Namespace
