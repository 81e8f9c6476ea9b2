' Collects CBySizeCounterInfo entries in a typed, XML-serializable list and defines the
' EComSizeCode paper-size names. Copy rebuilds the list from copies of each entry, and Equals
' compares the length and then entries pairwise in order. GetByType finds the first entry whose
' SizeCode equals an EComSizeCode member's name and returns its Count parsed as Long, or -1.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' CBySizeCounterInfoList
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     CBySizeCounterInfoList Class Constructor</summary>
        ''' -----------------------------------------------------------------------
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Enumerations"
        ''' <summary>
        ''' Member names are the lookup keys in GetByType. The brackets around the inch sizes only
        ''' escape the identifier, so In8_1_2x14 yields the text "In8_1_2x14".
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
            [In11x17]
            [In8_1_2x14]
            [In8_1_2x11]
            [In7_1_4x10_1_2]
            [In5_1_2x8_1_2]
            JapanesePostCard
            Unknown
        End Enum
#End Region

#Region "Properties"
        Public Default Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                ' CType throws InvalidCastException for a foreign element. Indexes outside 0 to
                ' Count-1 throw ArgumentOutOfRangeException.
                Return CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Method"
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            ' IndexOf, Contains and Remove use Object.Equals, which CBySizeCounterInfo does not
            ' override, so they find only the same instance, not an entry with equal values.
            ' Remove throws ArgumentException when nothing matches.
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

        Public Function Copy() As CBySizeCounterInfoList
            Dim objInfoList As New CBySizeCounterInfoList
            For i As Integer = 0 To Count - 1
                ' Each entry's Copy creates a new CBySizeCounterInfo, so edits to the copy's
                ' entries leave this list untouched.
                objInfoList.Add(Item(i).Copy)
            Next
            Return objInfoList
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                ' The comparison is positional: the same entries in another order are unequal, and
                ' a Nothing argument entry throws.
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                ' This matches on SizeCode rather than a Type field, using ordinal case-sensitive
                ' string equality. The first match wins.
                If Item(i).SizeCode.Equals(strType) Then
                    ' Count is text and must parse as a 64-bit whole number, otherwise
                    ' Convert.ToInt64 throws FormatException.
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 is returned for an empty list or for a size code with no entry.
            Return -1
        End Function
#End Region

    End Class

End Namespace
