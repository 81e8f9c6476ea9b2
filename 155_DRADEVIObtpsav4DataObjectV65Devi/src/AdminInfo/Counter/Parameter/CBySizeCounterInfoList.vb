' Keeps CBySizeCounterInfo records in a typed CollectionBase list with element-wise Copy and
' equals, plus GetByType, which finds a record by size code and returns its Count as a Long. The
' key is the EComSizeCode member name, so a record's SizeCode text must be spelled exactly like a
' member to be found.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.Utility

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter.Parameter")> _
Public Class CBySizeCounterInfoList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' This class only uses the member names, through ToString in GetByType; the numeric values
    ''' play no part in matching.
    ''' </summary>
    Public Enum EComSizeCode
        A3
        B4
        A4
        B5
        A5
        B6
        A6
        Fls1
        Fls2
        Fls3
        Fls4
        Fls5
        Fls6
        In11x17
        In8_1_2x14
        In8_1_2x11
        In7_1_4x10_1_2
        In5_1_2x8_1_2
        JapanesePostCard
        Unknown
    End Enum


#Region "List Method"

    Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
        Get
            Return CType(List(index), CBySizeCounterInfo)
        End Get
        Set(ByVal Value As CBySizeCounterInfo)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CBySizeCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
        Return (List.Contains(value))
    End Function
#End Region

#Region " Copy Method "
    Public Function Copy() As CBySizeCounterInfoList
        Dim obj As New CBySizeCounterInfoList
        For i As Integer = 0 To Me.Count - 1
            obj.Add(Me.Item(i).Copy)
        Next
        Return obj
    End Function
#End Region

#Region " Equals method "
    ''' <summary>
    ''' Returns False for Nothing or a different length, then compares by position, so the same
    ''' records in another order are unequal.
    ''' </summary>
    Public Overloads Function equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False

        For index = 0 To Me.Count - 1
            If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
        Next
        Return True
    End Function
#End Region

#Region " GetByType method "
    ''' <summary>
    ''' For EComSizeCode.A4 the key is "A4"; the first record with SizeCode "A4" and Count "320"
    ''' gives 320, and later duplicates are ignored. With no match the result is -1, which a caller
    ''' cannot tell apart from a record whose Count is "-1".
    ''' </summary>
    Public Function GetByType(ByVal _Type As EComSizeCode) As Long
        Dim ts As String = _Type.ToString
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).SizeCode.Equals(ts) Then Return Convert.ToInt64(Me.Item(i).Count)
        Next
        Return -1
    End Function
#End Region

End Class
End Namespace
