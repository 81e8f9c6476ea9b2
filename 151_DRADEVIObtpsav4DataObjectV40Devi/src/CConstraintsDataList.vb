' Holds the constraint entries as a typed list built on CollectionBase for XML serialization.
' Items are cast back from the untyped inner list on read. Copy builds a new list holding each
' entry's Copy result in order. Equals compares entries position by position after checking for
' Nothing and equal counts.
Imports System.Xml.Serialization

''' <summary>
''' Constraintsデータの List
''' </summary>
<XmlType(Namespace:="DataObjectV40.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase


    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' The cast on read means only CConstraintsDataInf values should be stored through the typed
    ''' members.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Device.Constraints.CConstraintsDataInf
        Get
            Return CType(Me.List(index), Device.Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Device.Constraints.CConstraintsDataInf)
            Me.List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As Device.Constraints.CConstraintsDataInf) As Integer
        Return Me.List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains match entries with Object.Equals(Object), not with a typed
    ''' Equals overload.
    ''' </summary>
    Public Function IndexOf(ByVal value As Device.Constraints.CConstraintsDataInf) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Device.Constraints.CConstraintsDataInf)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Device.Constraints.CConstraintsDataInf)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Device.Constraints.CConstraintsDataInf) As Boolean
        Return Me.List.Contains(value)
    End Function
    ''' <summary>
    ''' Order is kept, and an empty list yields an empty copy.
    ''' </summary>
    Public Function Copy() As CConstraintsDataList
        Dim ret As New CConstraintsDataList
        For intCnt As Integer = 0 To Me.Count - 1
            ret.Add(Me(intCnt).Copy)
        Next
        Return (ret)
    End Function

    ''' <summary>Constraintsデータ一覧が同一であるかどうか</summary>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Nothing or a different count is unequal at once, and two empty lists are equal. The same
        ' entries in a different order are unequal, because index i is compared only with index i.
        If objInfo Is Nothing Then
            Return (False)
        ElseIf objInfo.Count <> Me.Count Then
            Return (False)
        Else
            For intCnt As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(intCnt).Equals(Me(intCnt)) Then
                    Return (False)
                End If
            Next
        End If
        Return (True)
    End Function

End Class
