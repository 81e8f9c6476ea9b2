' Holds CBySizeCounterInfo entries in order as a typed CollectionBase and returns the count
' recorded for a size named by EComSizeCode. GetByType compares the member name with each entry's
' SizeCode and parses the first match's Count; other fields of the entry, such as PaperType, are
' ignored there. Copy and Equals work over the entries in order, calling each entry's own Copy and
' Equals.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' CBySizeCounterInfoのコレクション
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Only names matter here: GetByType searches for a SizeCode equal to the member's name, so
        ''' In8_1_2x11 looks for the exact text "In8_1_2x11".
        ''' </summary>
        Public Enum EComSizeCode As Integer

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
            ''' <summary>
            ''' Unknown is an ordinary member: it finds an entry whose SizeCode is literally
            ''' "Unknown" and is not a fallback for unmatched sizes.
            ''' </summary>
            Unknown

        End Enum

        Default Public Property Item(ByVal index As Integer) _
                                As CBySizeCounterInfo
            Get
                Return CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            ' Returns the position of the appended entry, which equals the Count before the call.
            Add = List.Add(value)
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

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfoList
            Dim objNewInfo As New CBySizeCounterInfoList

            For intc As Integer = 0 To Count - 1
                ' Each entry is copied through CBySizeCounterInfo.Copy, so the new list holds
                ' separate objects with the same four strings.
                objNewInfo.Add(Me(intc).Copy)
            Next
            Return objNewInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Nothing or a different number of entries is unequal without comparing any entry.
            If objInfo.Count <> Me.Count Then Return False

            For intc As Integer = 0 To Me.Count - 1
                ' Entries are matched by position using CBySizeCounterInfo.Equals on all four
                ' fields, so order and PaperType both matter.
                If Not objInfo(intc).Equals(Me.Item(intc)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' サイズ別印刷部数情報を指定のコードで検索する
        ''' </summary>
        ''' <param name="_Type">サイズの種類</param>
        ''' <remarks>指定のコードで検索したサイズ部数カウンタをリターンする</remarks>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long

            ' EComSizeCode.B5, for example, becomes the text "B5" to compare with each SizeCode.
            Dim strType = _Type.ToString
            For Index As Integer = 0 To Me.Count - 1
                If Me(Index).SizeCode.Equals(strType) Then
                    ' If two entries share a size code but differ in PaperType, only the first is
                    ' read; a Count of "42" returns 42, and an empty Count throws FormatException.
                    Return Convert.ToInt64(Me(Index).Count)
                End If
            Next

            ' -1 means no entry has that size code.
            Return -1

        End Function

    End Class
End Namespace
