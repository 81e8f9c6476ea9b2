' A typed CollectionBase list of output trays whose members forward to the inner list. Copy builds
' a new list from each tray's Copy, and Equals checks the count and then each position in order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.PartStatus")> Public Class COutputTrayStatusList
        Inherits CollectionBase

        ''' <summary>
        ''' Reading or writing outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COutputTray

            Get
                Return CType(List.Item(index), COutputTray)
            End Get
            Set(ByVal Value As COutputTray)
                List.Item(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As COutputTray) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As COutputTray)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As COutputTray) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As COutputTrayStatusList
            Dim objInfo As New COutputTrayStatusList
            Dim i As Integer
            ' For an empty list the range is 0 To -1 and no iteration runs, so the result is an
            ' empty list.
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Nothing gives False and a different count gives False; otherwise every index must match.
        ''' An element that is Nothing at position i in the argument throws when its Equals is
        ''' called.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
