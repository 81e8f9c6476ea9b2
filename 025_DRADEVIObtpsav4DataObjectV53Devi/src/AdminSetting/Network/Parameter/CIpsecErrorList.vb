' A typed CollectionBase of CIpsecErrorInfo entries kept in insertion order. Copy builds a new
' list holding a Copy of each entry. Equals compares two lists position by position through the
' entries' own Equals.
Namespace AdminSetting.Network.Parameter
    <Xml.Serialization.XmlType(TypeName:="IpsecErrorList")> _
    Public Class CIpsecErrorList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CIpsecErrorInfo
            Get
                Return CType(List(index), CIpsecErrorInfo)
            End Get
            Set(ByVal Value As CIpsecErrorInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase rejects Nothing with ArgumentNullException. The return value is the new
        ''' entry's zero-based position.
        ''' </summary>
        Public Function Add(ByVal value As CIpsecErrorInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match by reference, because CIpsecErrorInfo declares only a
        ''' typed Equals and does not override Object.Equals. An equal-valued copy is therefore not
        ''' found, and Remove of an absent entry raises ArgumentException.
        ''' </summary>
        Public Function IndexOf(ByVal value As CIpsecErrorInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecErrorInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CIpsecErrorInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CIpsecErrorInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CIpsecErrorList
            Dim objList As CIpsecErrorList = New CIpsecErrorList()
            For i As Integer = 0 To Count - 1
                objList.Add(Me(i).Copy())
            Next
            Return objList
        End Function

        Public Function Equals(ByVal objInfo As CIpsecErrorList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Order matters: lists [A, B] and [B, A] give False even though they hold the same
            ' entries. Two empty lists give True.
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
