' Keeps CModeCounterInfo records in insertion order in a typed CollectionBase list. Copy returns a
' new list of per-record copies in the same order. equals reports True only for a non-Nothing list
' of the same length whose records match position by position.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.Utility

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter.Parameter")> _
Public Class CModeCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "List Method"

    ''' <summary>
    ''' index must run from 0 to Count - 1; any other value throws ArgumentOutOfRangeException from
    ''' the underlying list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
        Get
            Return CType(List(index), CModeCounterInfo)
        End Get
        Set(ByVal Value As CModeCounterInfo)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CModeCounterInfo) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' index may equal Count, which appends; the items at and after index move up by one.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CModeCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
        Return (List.Contains(value))
    End Function
#End Region

#Region " Copy Method "
    Public Function Copy() As CModeCounterInfoList
        Dim obj As New CModeCounterInfoList
        For i As Integer = 0 To Me.Count - 1
            obj.Add(Me.Item(i).Copy)
        Next
        Return obj
    End Function
#End Region

#Region " Equals method "
    ''' <summary>
    ''' Two empty lists are equal, since the loop body never runs.
    ''' </summary>
    Public Overloads Function equals(ByVal objInfo As CModeCounterInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False

        For index = 0 To Me.Count - 1
            If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
        Next
        Return True
    End Function
#End Region

End Class
End Namespace
