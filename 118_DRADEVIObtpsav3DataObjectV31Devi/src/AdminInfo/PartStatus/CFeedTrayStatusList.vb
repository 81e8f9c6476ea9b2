' A typed list of feed tray states built on CollectionBase. The indexer and the Add, IndexOf,
' Insert, Remove and Contains wrappers pass straight to the inner list. Copy copies the list
' element by element, and Equals compares two lists position by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.PartStatus")> Public Class CFeedTrayStatusList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus

            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List.Item(index), CFeedTrayStatus)
            End Get
            Set(ByVal Value As CFeedTrayStatus)
                List.Item(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Remove and Contains match through Equals(Object), which the element type does
        ''' not override, so they find an element only by reference and not by equal values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CFeedTrayStatus)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CFeedTrayStatusList
            Dim objInfo As New CFeedTrayStatusList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            ' Order counts: lists holding trays A, B and B, A have equal counts but fail at index
            ' 0. Two empty lists are equal because the loop never runs.
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
