' Provides a typed list of size-based counter entries built on CollectionBase, with element-wise
' Copy, ordered Equals and GetByType. GetByType looks up an entry by paper size code. Unlike the
' other counter lists, the lookup matches each entry's SizeCode, not a Type field, and it ignores
' Index and PaperType.
Namespace AdminInfo.Counter.Parameter
#Region " CBySizeCounterInfoList "
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter.Parameter")> _
Public Class CBySizeCounterInfoList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' XmlSerializer relies on this Integer indexer and the public Add to treat the class as a
    ''' collection; an out-of-range index throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
        Get
            Return CType(List(index), CBySizeCounterInfo)
        End Get
        Set(ByVal Value As CBySizeCounterInfo)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CBySizeCounterInfo) As Integer

        Return List.Add(value)

    End Function

    Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer

        Return List.IndexOf(value)

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)

        List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As CBySizeCounterInfo)

        List.Remove(value)

    End Sub

    ''' <summary>
    ''' Membership is by reference identity through Object.Equals, so a separate entry with
    ''' identical fields is not found.
    ''' </summary>
    Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean

        Return List.Contains(value)

    End Function


    ' メソッド
    Public Function Copy() As CBySizeCounterInfoList
        Dim objTo As New CBySizeCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            objTo.Add(Me.Item(i).Copy)
        Next
        Return objTo
    End Function
    ''' <summary>
    ''' Order matters: two lists holding the same entries in different positions compare as unequal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' For example, A4 becomes "A4" and is compared ordinally with each SizeCode. If several
    ''' entries share that code with different paper types, only the first entry's Count is
    ''' returned. No match returns -1, and a non-numeric Count throws from Convert.ToInt64.
    ''' </summary>
    Public Function GetByType(ByVal _Type As EComSizeCode) As Int64
        Dim stype As String = _Type.ToString
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me.Item(i).SizeCode.Equals(stype) = True Then
                Return Convert.ToInt64(Me.Item(i).Count)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' 用紙サイズコード種別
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

End Class
#End Region
End Namespace
