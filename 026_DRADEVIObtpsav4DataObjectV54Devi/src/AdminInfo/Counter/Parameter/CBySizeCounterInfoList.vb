' Keeps an ordered, typed list of per-size counter entries on top of CollectionBase. It adds a
' deep Copy, an Equals that compares entries position by position, and a lookup that returns one
' entry's count by size code.
Namespace AdminInfo.Counter.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' GetByType matches entries by the member's name from ToString, not by its number.
        ''' Renaming a member therefore changes which SizeCode it finds, while reordering the
        ''' members does not.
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

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Every typed member passes through CollectionBase.List, so an index outside 0 to Count -
        ''' 1 raises that list's ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal value As CBySizeCounterInfo)
                List(index) = value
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
        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>CBySizeCounterInfoList คัดลอกข้อมูล</summary>
        ''' <returns>CBySizeCounterInfoList</returns>
        ''' <remarks>CBySizeCounterInfoList คัดลอกข้อมูล</remarks>
        Public Function Copy() As CBySizeCounterInfoList
            ' Each element's own Copy is added, so the clone holds new element objects in the same
            ' order. An element set to Nothing would make this call fail.
            Dim objClone As New CBySizeCounterInfoList
            Dim intCount As Integer
            For intCount = 0 To (Me.Count - 1)
                objClone.Add(Me(intCount).Copy)
            Next
            Return objClone
        End Function

        ''' <summary>CBySizeCounterInfoList ตรวจสอบความเท่ากัน</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks>CBySizeCounterInfoList ตรวจสอบความเท่ากัน</remarks>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length are unequal without any entry being read. Otherwise
            ' entries are compared at matching positions, so the same entries in a different order
            ' give False.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim I As Integer
            For I = 0 To (Me.Count - 1)
                If Not objInfo(I).Equals(Me(I)) Then
                    Return False
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' Gets the count for the given size code type
        ''' </summary>
        ''' <param name="_Type">The type of size code</param>
        ''' <returns>Long if size exist else -1</returns>
        ''' <remarks></remarks>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim strSizeCodeType As String

            ' For example, _Type = EComSizeCode.In11x17 gives the text "In11x17", and the first
            ' entry whose SizeCode equals it supplies the result. Later duplicates are never
            ' reached, and -1 means no entry matched.
            strSizeCodeType = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).SizeCode.Equals(strSizeCodeType) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next

            Return -1

        End Function

    End Class

End Namespace
