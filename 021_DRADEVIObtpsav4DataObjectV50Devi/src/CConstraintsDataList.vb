''' <summary>
''' Strongly typed list of Constraints.CConstraintsDataInf built on CollectionBase, with each member
''' forwarding to the inner List. That List applies CollectionBase's checks, so adding Nothing
''' throws ArgumentNullException and removing an absent item throws ArgumentException. Copy
''' duplicates each element in order through its own Copy. Equals needs the same count and
''' pairwise-equal elements at the same positions.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

#Region "Define"

    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' CType throws InvalidCastException if an element of another type was placed through
            ' the untyped IList interface.
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List(index) = value
        End Set
    End Property

#End Region

#Region "Function"

    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains match through Object.Equals, not through the typed Equals that
    ''' this list's own Equals uses.
    ''' </summary>
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

#End Region

#Region "データ複製用メソッド"
    Public Function Copy() As CConstraintsDataList
        Dim objInfo As New CConstraintsDataList
        For index As Integer = 0 To Me.Count - 1
            objInfo.Add(Me.Item(index).Copy())
        Next
        Return objInfo
    End Function

    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For i As Integer = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
        Next i
        Return True
    End Function


#End Region


End Class
