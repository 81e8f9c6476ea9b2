' Keeps CCopyCounterInfo records in a typed CollectionBase list, declared Partial so other
' declarations can add members to the same class. Items go in through Add or Insert. Copy clones
' each one through CCopyCounterInfo.Copy, and equals checks the length before comparing the
' records pairwise.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.Utility

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter.Parameter")> _
Partial Public Class CCopyCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "List Method"

    Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
        Get
            Return CType(List(index), CCopyCounterInfo)
        End Get
        Set(ByVal Value As CCopyCounterInfo)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the index given to the new item; CollectionBase makes Add and Insert throw
    ''' ArgumentNullException for Nothing.
    ''' </summary>
    Public Function Add(ByVal value As CCopyCounterInfo) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CCopyCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
        Return (List.Contains(value))
    End Function
#End Region

#Region " Copy Method "
    Public Function Copy() As CCopyCounterInfoList
        Dim obj As New CCopyCounterInfoList
        For i As Integer = 0 To Me.Count - 1
            obj.Add(Me.Item(i).Copy)
        Next
        Return obj
    End Function
#End Region

#Region " Equals method "
    Public Overloads Function equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False

        For index = 0 To Me.Count - 1
            ' Each pair uses CCopyCounterInfo's typed equals, so matching Type and Count text
            ' counts as equal even for different objects. IndexOf, Contains and Remove above work
            ' differently, because they compare references.
            If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
        Next
        Return True
    End Function
#End Region

End Class
End Namespace
