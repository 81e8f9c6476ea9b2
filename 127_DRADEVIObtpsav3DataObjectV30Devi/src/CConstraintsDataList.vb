' Typed, XML-serializable list of CConstraintsDataInf entries built on CollectionBase: a typed
' indexer and Add serve both access and serialization, Copy fills a new list with each entry's
' Copy in order, and Equals compares entries position by position.
Imports DRADEVIO.bt.psa.v3.PSLibrary.Utility

'================================================================================
' List of CConstraintsDataInf
'================================================================================
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

#Region " Collection "

    ''' <summary>
    ''' An index outside 0 to Count - 1 throws from the underlying list.
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As DataObjectV30.Device.Constraints.CConstraintsDataInf
        Get
            Return (DirectCast(List(index), DataObjectV30.Device.Constraints.CConstraintsDataInf))
        End Get
        Set(ByVal Value As DataObjectV30.Device.Constraints.CConstraintsDataInf)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As DataObjectV30.Device.Constraints.CConstraintsDataInf) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As DataObjectV30.Device.Constraints.CConstraintsDataInf) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As DataObjectV30.Device.Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As DataObjectV30.Device.Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As DataObjectV30.Device.Constraints.CConstraintsDataInf) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' The result has the same count and order, holding the objects returned by each entry's Copy
    ''' rather than the stored entries.
    ''' </summary>
    Public Function Copy() As CConstraintsDataList
        Dim objInfo As New CConstraintsDataList
        For i As Integer = 0 To Count - 1
            objInfo.Add(Me.Item(i).Copy())
        Next
        Return objInfo
    End Function

    ''' <summary>
    ''' Nothing or a different Count returns False at once; two empty lists are equal, and equal
    ''' entries in a different order are unequal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        Dim src As CConstraintsDataList = objInfo

        If src Is Nothing Then
            Return False
        Else
            If src.Count <> Count Then
                Return False
            Else
                For iLoop As Integer = 0 To Count - 1
                    If Not src.Item(iLoop).Equals(Me.Item(iLoop)) Then Return False
                Next
            End If
        End If

        Return True
    End Function

#End Region  ' Collection

End Class
