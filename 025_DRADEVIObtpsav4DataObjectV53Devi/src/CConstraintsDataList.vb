' Keeps an ordered, index-addressed list of CConstraintsDataInf entries on top of CollectionBase.
' Typed Add, IndexOf, Insert, Remove and Contains wrappers pass straight to the inner List, and a
' default Item property gives indexed access. Copy builds a new list from each entry's own Copy in
' the same order. Equals treats two lists as equal only when their counts match and their entries
' match position by position.
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Constraints Data
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    'Default Property 
    Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Constraints.CConstraintsDataInf
        Get
            ' The index must run from 0 to Count - 1; outside that range the underlying list
            ' throws ArgumentOutOfRangeException.
            Item = CType(List.Item(index), DRADEVIO.bt.psa.v4.DataObjectV53.Device.Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Constraints.CConstraintsDataInf)
            List.Item(index) = Value
        End Set
    End Property

    '###### 20090515 ↓  change start
    Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Constraints.CConstraintsDataInf) As Integer
        Dim HashCode As Integer
        ' The value returned is the zero-based position where the entry was stored, which after an
        ' append is Count - 1.
        HashCode = List.Add(value)
        Return HashCode
    End Function

    Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Constraints.CConstraintsDataInf) As Integer
        Dim HashCode As Integer
        ' Gives -1 when no entry matches.
        HashCode = List.IndexOf(value)
        Return HashCode
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Constraints.CConstraintsDataInf) As Boolean
        Dim IsMember As Boolean
        IsMember = List.Contains(value)
        Return IsMember
    End Function
    '###### 20090515 ↑  change End

    ''' <summary>
    ''' Copy
    ''' </summary>
    Function Copy() As CConstraintsDataList
        Dim myObj As New CConstraintsDataList()
        Dim i As Integer

        For i = 0 To Count - 1
            ' Entries are appended in index order, so the copy keeps the ordering that Equals
            ' compares by.
            myObj.Add(Me.Item(i).Copy())
        Next

        Copy = myObj

    End Function

    ''' <summary>
    ''' Comparison
    ''' </summary>
    Public Overloads Function Equals( _
     ByVal objInfo As CConstraintsDataList _
    ) As Boolean

        Dim i As Integer

        ' A Nothing argument counts as not equal instead of raising an error, and two empty lists
        ' compare as equal.
        If Not (objInfo Is Nothing) Then
            With objInfo
                If (.Count <> Me.Count) Then
                    Return False
                Else
                    For i = 0 To (Me.Count - 1)
                        ' The comparison is positional, so the same entries in a different order
                        ' make the lists unequal.
                        If Not (.Item(i).Equals(Me.Item(i))) Then
                            Return False
                        End If
                    Next
                End If
            End With
        Else
            Return False
        End If
        Return True
    End Function

End Class
