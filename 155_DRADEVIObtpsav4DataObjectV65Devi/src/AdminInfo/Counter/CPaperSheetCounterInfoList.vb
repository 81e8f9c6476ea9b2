' Keeps CPaperSheetCounterInfo records in a typed wrapper over CollectionBase; the typed Add and
' the default Item indexer are what XmlSerializer uses to rebuild the list element by element.
' Copy clones each element through its own Copy, and equals compares lengths first and then the
' elements by position.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.Utility

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter")> _
Public Class CPaperSheetCounterInfoList
    Inherits System.Collections.CollectionBase

#Region "List Method"

    Default Public Property Item(ByVal index As Integer) As CPaperSheetCounterInfo
        Get
            Return CType(List(index), CPaperSheetCounterInfo)
        End Get
        Set(ByVal Value As CPaperSheetCounterInfo)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the index given to the new element; CollectionBase rejects Nothing with
    ''' ArgumentNullException.
    ''' </summary>
    Public Function Add(ByVal value As CPaperSheetCounterInfo) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove match by reference, because the element type only overloads
    ''' equals and leaves Object.Equals(Object) untouched. A field-for-field clone is therefore not
    ''' found, and Remove then throws ArgumentException.
    ''' </summary>
    Public Function IndexOf(ByVal value As CPaperSheetCounterInfo) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CPaperSheetCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CPaperSheetCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CPaperSheetCounterInfo) As Boolean
        Return (List.Contains(value))
    End Function
#End Region

#Region " Copy Method "
    Public Function Copy() As CPaperSheetCounterInfoList
        Dim obj As New CPaperSheetCounterInfoList
        For i As Integer = 0 To Me.Count - 1
            obj.Add(Me.Item(i).Copy)
        Next
        Return obj
    End Function
#End Region

#Region " Equals method "
    Public Overloads Function equals(ByVal objInfo As Counter.CPaperSheetCounterInfoList) As Boolean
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
