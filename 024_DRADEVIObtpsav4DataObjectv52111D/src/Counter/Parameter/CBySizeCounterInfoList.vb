' A typed, ordered collection of by-size counter entries on CollectionBase, with a deep Copy, a
' position-by-position Equals and a lookup by paper size. Unlike the other counter lists,
' GetByType matches SizeCode rather than a type field: it converts the enum member to its name and
' returns the first matching entry's Count parsed as a 64-bit number, or -1.
Imports System.Xml.Serialization
Namespace Counter.Parameter

    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 makes CollectionBase raise ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) _
                As CBySizeCounterInfo
            Get
                Return List(index)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List(index) = Value
            End Set
        End Property

        Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove use Object.Equals, so they match the same instance only.
        ''' </summary>
        Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            List.Insert(index, value)
        End Sub

        Sub Remove(ByVal value As CBySizeCounterInfo)
            List.Remove(value)
        End Sub

        Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' The member names double as SizeCode strings. For example, In8_1_2x11.ToString gives
        ''' "In8_1_2x11", and that exact text must appear in an entry for GetByType to find it.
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

        Public Function Copy() As CBySizeCounterInfoList
            Dim wObj As New CBySizeCounterInfoList

            Dim i As Integer
            For i = 0 To Count - 1
                wObj.Add(Item(i).Copy)
            Next

            Return wObj
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count. Otherwise entries are compared pairwise
        ''' by position, so order matters.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Count Then
                Return False
            End If


            Dim i As Integer
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True
        End Function

        ''' <summary>
        ''' Example: with entries (SizeCode "A3", Count "10") and (SizeCode "A4", Count "250"),
        ''' GetByType(A4) returns 250 and GetByType(B5) returns -1. A non-numeric Count throws
        ''' FormatException.
        ''' </summary>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim targetType As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me.Item(i).SizeCode.Equals(targetType) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function


    End Class

End Namespace
