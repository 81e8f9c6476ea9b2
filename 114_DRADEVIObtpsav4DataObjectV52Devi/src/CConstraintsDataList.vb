''' <summary>
''' Typed CollectionBase list of Constraints.CConstraintsDataInf items whose members pass straight
''' through to the inner List, so index errors and the position returned by Add come from it. Copy
''' and Equals work item by item by index.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV52.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return (List.Contains(value))
    End Function


    ''' <summary>
    ''' Adds each item's Copy in index order, so positions are kept.
    ''' </summary>
    Public Function Copy() As CConstraintsDataList
        Dim objInfo As New CConstraintsDataList
        For i As Integer = 0 To Me.Count - 1 Step 1
            objInfo.Add(Me(i).Copy())
        Next

        Return objInfo
    End Function

    ''' <summary>
    ''' Nothing or a different count gives False; otherwise items are compared pairwise by index, so
    ''' the same items in another order are not equal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean

        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False

        For i As Integer = 0 To Me.Count - 1
            If Not objInfo(i).Equals(Me(i)) Then Return False
        Next

        Return True
    End Function


End Class
