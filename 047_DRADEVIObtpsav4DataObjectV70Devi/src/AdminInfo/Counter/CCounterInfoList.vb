' Defines the strongly typed, XML-serializable lists that hold device counter entries: total,
' scan/fax, mode, by-size and print counters. Each list wraps CollectionBase with typed Item, Add,
' IndexOf, Insert, Remove and Contains members. Copy builds a new list from each element's Copy,
' and Equals checks the counts and then compares the elements pair by pair in order. The lookup
' methods turn an enum member into its name with ToString and scan for the first entry whose Type
' (SizeCode for the by-size list) equals that name exactly. They return that entry's Count
' converted to Int64, or -1 when nothing matches, so the enums act as sets of names rather than
' numbers.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminInfo.Counter.Parameter


Namespace AdminInfo.Counter

#Region "CTotalCounterInfoList"
    ''' <summary>
    ''' XmlType places the serialized type in the given namespace. XmlSerializer treats a
    ''' CollectionBase subclass as a sequence of items: it reads them through the Integer indexer
    ''' and rebuilds the list through Add.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner list.
        ''' Assigning Nothing is rejected by CollectionBase validation with ArgumentNullException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTotalCounterInfo
            Get
                Return CType(List(index), CTotalCounterInfo)
            End Get
            Set(ByVal value As CTotalCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new entry; for example, it returns 2 when the
        ''' list already held two entries. Nothing is refused with ArgumentNullException. Duplicates
        ''' are accepted, but GetByType only ever returns the first entry with a given Type.
        ''' </summary>
        Public Function Add(ByVal value As CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, not the typed Equals below, which
        ''' is an overload and not an override. With the default Object.Equals they only find the
        ''' same instance, so a separate CTotalCounterInfo with equal Type and Count gives -1 here.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' index may equal Count, which appends the entry. A larger or negative index throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when value is not in the list, so callers that
        ''' may pass an absent entry need to test Contains first.
        ''' </summary>
        Public Sub Remove(ByVal value As CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CTotalCounterInfoList
            ' Adds each element's Copy in the original order, so positions match and Equals on the
            ' result returns True. An empty list yields an empty copy.
            Dim objNewInstance As New CTotalCounterInfoList
            For i As Integer = 0 To Count - 1
                objNewInstance.Add(Item(i).Copy)
            Next
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean

            ' Nothing gives False instead of an exception, unlike the element Equals methods,
            ' which dereference their argument.
            If objInfo Is Nothing Then
                Return False
            Else
                ' The counts are checked first so the loop can index both lists with the same i.
                ' The comparison is positional: two lists holding the same entries in a different
                ' order are not equal.
                If objInfo.Count <> Me.Count Then Return False
                For i As Integer = 0 To Me.Count - 1
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End If

            Return True
        End Function

        ''' <summary>
        ''' 指定種別によるカウント値取得処理
        ''' </summary>
        ''' <param name="_Type">指定種別</param>
        ''' <returns>カウント値</returns>
        Public Function GetByType(ByVal _Type As CTotalCounterInfoList.ETotalCounterType2) As Long

            ' Enum ToString yields the member name, so ETotalCounterType2.PaperSizeA4 becomes
            ' "PaperSizeA4", and that exact text must appear in an entry's Type. Renaming a member
            ' breaks matching, while its number plays no part. A value outside the enum, such as
            ' CType(40, ETotalCounterType2), turns into "40".
            Dim wsType As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                ' String.Equals is ordinal and case-sensitive, so an entry typed "papersizea4"
                ' does not match. An entry whose Type is Nothing throws NullReferenceException.
                ' The scan stops at the first match, so any later duplicate is never read.
                If Item(i).Type.Equals(wsType) = True Then
                    ' Convert.ToInt64 accepts a leading sign and surrounding white space, so "
                    ' 1234 " gives 1234, and a Count of Nothing gives 0. An empty Count, the
                    ' default of a new entry, or non-numeric text throws FormatException, and a
                    ' value beyond the Int64 range throws OverflowException.
                    GetByType = Convert.ToInt64(Item(i).Count)
                    Exit Function
                End If
            Next

            ' Reached only when no entry's Type equals the requested name, which includes the case
            ' of an empty list.
            Return -1
        End Function

#Region "Enum"
        ''' <summary>
        ''' 総合カウンタータイプ2 
        ''' </summary>
        Public Enum ETotalCounterType2 As Integer
            ''' <summary>トータル</summary>
            Total = 0
            ''' <summary>両面トータル</summary>
            DuplexTotal = 1
            ''' <summary>原稿</summary>
            Document = 2
            ''' <summary>用紙</summary>
            Paper = 3
            ''' <summary>大判トータル</summary>
            TotalLarge = 4
            ''' <summary>トータル(枚数ベース)</summary>
            PrintPageTotal = 5
            ''' <summary>サイズ codeがA3のカウントの合計</summary>
            PaperSizeA3 = 6
            ''' <summary>サイズ codeがA4のカウントの合計</summary>
            PaperSizeA4 = 7
            ''' <summary>サイズ codeがB4のカウントの合計</summary>
            PaperSizeB4 = 8
            ''' <summary>サイズ codeがB5のカウントの合計</summary>
            PaperSizeB5 = 9
            ''' <summary>サイズ codeがStatementのカウントの合計</summary>
            PaperSizeStatement = 10
            ''' <summary>サイズ codeがLetterのカウントの合計</summary>
            PaperSizeLetter = 11
            ''' <summary>サイズ codeがLegalのカウントの合計</summary>
            PaperSizeLegal = 12
            ''' <summary>サイズ codeがLedgerのカウントの合計</summary>
            PaperSizeLedger = 13
            ''' <summary>サイズ codeがLongのカウントの合計</summary>
            PaperSizeLong = 14
            ''' <summary>サイズ codeがJapaneseDoublePostCard のカウントの合計</summary>
            PaperSizeJapaneseDoublePostCard = 15
            ''' <summary>サイズ codeがIn8x10</summary>
            PaperSizeIn8x10 = 16
            ''' <summary>サイズ codeがIn8_1_2x12_11_16</summary>
            PaperSizeIn8_1_2x12_11_16 = 17
            ''' <summary>サイズ codeがIn8x10_1_2</summary>
            PaperSizeIn8x10_1_2 = 18
            ''' <summary>サイズ codeがOtherのカウントの合計</summary>
            PaperSizeOther = 19
            ''' <summary>12in1カウント対応用紙サイズのカウントの合計</summary>
            Nin12in1 = 20
            ''' <summary>14in1カウント対応用紙サイズのカウントの合計</summary>
            Nin14in1 = 21
            ''' <summary>12in1、14in1以外のType=1EmfColor&1EmfBwのカウントの合計</summary>
            Nin1Other = 22
            ''' <summary>用紙サイズ毎のAdminCounterByPaperTypeから取得したAdminCounterByPaperType/AdminCounterByPaper/AdminCounterBySize/Item/Countの総合計</summary>
            PaperTypeNormal = 23
            ''' <summary>用紙サイズ毎のAdminCounterByPaperTypeから取得したAdminCounterByPaperType/AdminCounterByPaper/AdminCounterBySize/Item/Countの総合計</summary>
            PaperTypeNotDuplex = 24
            ''' <summary>用紙サイズ毎のAdminCounterByPaperTypeから取得したAdminCounterByPaperType/AdminCounterByPaper/AdminCounterBySize/Item/Countの総合計</summary>
            PaperTypeUser = 25
            ''' <summary>用紙サイズ毎のAdminCounterByPaperTypeから取得したAdminCounterByPaperType/AdminCounterByPaper/AdminCounterBySize/Item/Countの総合計</summary>
            PaperTypeOther = 26
        End Enum

#End Region

    End Class
#End Region

#Region "CScanFaxCounterInfoList"
    ''' <summary>
    ''' Same collection pattern as CTotalCounterInfoList, holding CScanFaxCounterInfo entries. It
    ''' offers two lookups, each keyed by the names of its own enum.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Returns the stored reference, not a copy, so changing the returned entry changes the
        ''' list's content. Use Copy for an independent snapshot.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CScanFaxCounterInfo
            Get
                Return CType(List(index), CScanFaxCounterInfo)
            End Get
            Set(ByVal value As CScanFaxCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Entries are scanned by both lookup methods in the order they were added or inserted, so
        ''' insertion order decides which duplicate wins.
        ''' </summary>
        Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes only the first occurrence of this exact instance. Other entries with the same
        ''' Type and Count stay in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfoList
            ' Each element is duplicated through CScanFaxCounterInfo.Copy, which copies both
            ' strings, so later edits to the copy's entries leave this list untouched.
            Dim objNewInstance As New CScanFaxCounterInfoList
            For i As Integer = 0 To Count - 1
                objNewInstance.Add(Item(i).Copy)
            Next
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            Else
                ' A length mismatch returns False before any element is touched.
                If objInfo.Count <> Me.Count Then Return False
                For i As Integer = 0 To Me.Count - 1
                    ' The other list's element is the receiver here. The element comparison checks
                    ' Type and Count as plain string equality, so the direction does not change
                    ' the result.
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End If

            Return True
        End Function
#Region "Enum"
        ''' <summary>
        ''' SOLROVIK-S用のTotalScanFaxCounterType
        ''' </summary>
        Public Enum ETotalScanFaxCounterTypeForSolrovikS As Integer
            'GetByTypeSolrovikSDevice参照してください
            'Enumの順番はこのままにしておいてください


            ''' <summary>Doccument/Total</summary>
            DocumentReadTotal = 0   '0
            ''' <summary>Doccument/Large</summary>
            DocumentReadLarge   '1
            ''' <summary>FaxReceive</summary>
            FaxReceive  '2
            ''' <summary>FaxSend</summary>
            FaxSend '3
            ''' <summary>ScanPrint/Bw/Total</summary>
            ScanPrintBwTotal    '4
            ''' <summary>ScanPrint/Color/Total</summary>
            ScanPrintColorTotal '5
            ''' <summary>PptxOcrOff</summary>
            PptxOcrOff  '6
            ''' <summary>ScanPrint/Bw/Large</summary>
            ScanPrintBwLarge    '7
            ''' <summary>ScanPrint/Color/Large</summary>
            ScanPrintColorLarge '8
            ''' <summary>NetworkFaxSendBWTotal</summary>
            NetworkFaxSendBWTotal   '9
            ''' <summary>NetworkFaxSendColorTotal</summary>
            NetworkFaxSendColorTotal    '10
            ''' <summary>ScanSendBWTotal</summary>
            ScanSendBWTotal '11
            ''' <summary>ScanSendColorTotal</summary>
            ScanSendColorTotal  '12
        End Enum
        ''' <summary>
        ''' スキャンファックスカウンタータイプ
        ''' </summary>
        Public Enum ETotalScanFaxCounterType As Integer
            'GetByType参照してください
            'Enumの順番はこのままにしておいてください
            'BizHubPressもAdminCounterByFormatカウンタを使ってカウントしています。
            ''' <summary>Doccument/Total</summary>
            DocumentReadTotal = 0
            ''' <summary>Doccument/Large</summary>
            DocumentReadLarge
            ''' <summary>FaxReceive</summary>
            FaxReceive
            ''' <summary>FaxSend</summary>
            FaxSend
            ''' <summary>ScanPrint/Bw/Total</summary>
            ScanPrintBwTotal
            ''' <summary>ScanPrint/Color/Total</summary>
            ScanPrintColorTotal
            ''' <summary>ScanPrint/Bw/Large</summary>
            ScanPrintBwLarge
            ''' <summary>ScanPrint/Color/Large</summary>
            ScanPrintColorLarge
            ''' <summary>Docx/OcrOff</summary>
            DocxOcrOff
            ''' <summary>Docx/OcrOn</summary>
            DocxOcrOn
            ''' <summary>Xlsx/OcrOff</summary>
            XlsxOcrOff
            ''' <summary>Xlsx/OcrOn</summary>
            XlsxOcrOn
            ''' <summary>Pptx/OcrOff</summary>
            PptxOcrOff
            ''' <summary>Pptx/OcrOn</summary>
            PptxOcrOn
            ''' <summary>NetworkFaxSendBWTotal</summary>
            NetworkFaxSendBWTotal
            ''' <summary>NetworkFaxSendColorTotal</summary>
            NetworkFaxSendColorTotal
            ''' <summary>ScanSendBWTotal</summary>
            ScanSendBWTotal
            ''' <summary>ScanSendColorTotal</summary>
            ScanSendColorTotal
        End Enum
#End Region

        ''' <summary>
        ''' 指定種別によるカウント値取得処理
        ''' </summary>
        Public Function GetByTypeSolrovikSDevice(ByVal _Type As CScanFaxCounterInfoList.ETotalScanFaxCounterTypeForSolrovikS) As Long

            ' Keys come from ETotalScanFaxCounterTypeForSolrovikS member names. For example,
            ' FaxReceive gives "FaxReceive", the same text that
            ' ETotalScanFaxCounterType.FaxReceive produces. Both lookups therefore read the same
            ' entry for any name the two enums share, even where the numbers differ; PptxOcrOff is
            ' 6 in this enum and 12 in the other.
            Dim wsType As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                ' Exact, case-sensitive comparison against Type. As in the other lookups, the
                ' first matching entry in list order decides the result.
                If Item(i).Type.Equals(wsType) = True Then
                    ' A Count that is empty, non-numeric or out of range reaches the caller as an
                    ' exception from Convert.ToInt64, not as -1.
                    GetByTypeSolrovikSDevice = Convert.ToInt64(Item(i).Count)
                    Exit Function
                End If
            Next

            ' -1 is returned when the name is absent, including for an empty list.
            Return -1
        End Function
        ''' <summary>
        ''' 指定種別によるカウント値取得処理
        ''' </summary>
        Public Function GetByType(ByVal _Type As CScanFaxCounterInfoList.ETotalScanFaxCounterType) As Long

            ' Name-based lookup, as in GetByTypeSolrovikSDevice. The enum numbers play no part in
            ' finding the entry.
            Dim wsType As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                If Item(i).Type.Equals(wsType) = True Then
                    ' Assigning to the function name and then calling Exit Function returns that
                    ' value, which is the same as Return Convert.ToInt64(Item(i).Count).
                    GetByType = Convert.ToInt64(Item(i).Count)
                    Exit Function
                End If
            Next

            ' Reached when no entry carries the name. For example, asking for DocxOcrOn on a list
            ' whose entries were typed only with names from the other enum gives -1.
            Return -1
        End Function
    End Class
#End Region

End Namespace

Namespace AdminInfo.Counter.Parameter

#Region "CModeCounterInfoList"
    ''' <summary>
    ''' Holds CModeCounterInfo entries. Unlike the other lists it has no lookup by type, so callers
    ''' search it through Item and Count themselves.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Setting an index replaces that entry in place and keeps the list order, which Equals
        ''' depends on.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(List(index), CModeCounterInfo)
            End Get
            Set(ByVal value As CModeCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Only non-null CModeCounterInfo values get in through this method, because CollectionBase
        ''' rejects Nothing.
        ''' </summary>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CModeCounterInfoList
            ' Copy and Equals follow the same element order, so a copy compares equal to its
            ' source.
            Dim objNewInstance As New CModeCounterInfoList
            For i As Integer = 0 To Count - 1
                objNewInstance.Add(Item(i).Copy)
            Next
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean

            ' A Nothing argument compares unequal rather than throwing.
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Me.Count Then Return False
                For i As Integer = 0 To Me.Count - 1
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End If

            Return True
        End Function

    End Class
#End Region

#Region "CBySizeCounterInfoList"
    ''' <summary>
    ''' Holds per-size counter entries. Its lookup keys on SizeCode rather than Type.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal value As CBySizeCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer calls this Add for each item while rebuilding the list during
        ''' deserialization.
        ''' </summary>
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

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfoList
            ' Each CBySizeCounterInfo is copied with all four of its properties, so Index,
            ' SizeCode, PaperType and Count carry over unchanged.
            Dim objNewInstance As New CBySizeCounterInfoList
            For i As Integer = 0 To Count - 1
                objNewInstance.Add(Item(i).Copy)
            Next
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Me.Count Then Return False
                For i As Integer = 0 To Me.Count - 1
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End If

            Return True
        End Function

        ''' <summary>
        ''' 指定種別によるカウント値取得処理
        ''' </summary>
        ''' <param name="_Type">指定種別</param>
        ''' <returns>カウント値</returns>
        Public Function GetByType(ByVal _Type As CBySizeCounterInfoList.EComSizeCode) As Long

            ' EComSizeCode.B5.ToString gives "B5", so the matching entry must have SizeCode "B5".
            ' Index and PaperType play no part, so when several entries share a size with
            ' different paper types, only the first in list order is returned.
            Dim wsType As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                ' Matching is ordinal and case-sensitive on SizeCode alone, so "b5" or " B5" do
                ' not match "B5".
                If Item(i).SizeCode.Equals(wsType) = True Then
                    GetByType = Convert.ToInt64(Item(i).Count)
                    Exit Function
                End If
            Next

            ' -1 when no entry has the requested SizeCode.
            Return -1
        End Function

#Region "Enum"
        ''' <summary>
        ''' 用紙サイズ名
        ''' </summary>
        Public Enum EComSizeCode As Integer
            ''' <summary>
            ''' Only the member names matter to GetByType. The explicit numbers from 0 to 19 are
            ''' never compared with anything in the list.
            ''' </summary>
            A3 = 0
            B4 = 1
            A4 = 2
            B5 = 3
            A5 = 4
            B6 = 5
            A6 = 6
            Fls1 = 7
            Fls2 = 8
            Fls3 = 9
            Fls4 = 10
            Fls5 = 11
            Fls6 = 12
            ''' <summary>
            ''' The SizeCode to match is the full text "In11x17", prefix included, and the same
            ''' holds for the other In members.
            ''' </summary>
            In11x17 = 13
            In8_1_2x14 = 14
            In8_1_2x11 = 15
            In7_1_4x10_1_2 = 16
            In5_1_2x8_1_2 = 17
            JapanesePostCard = 18
            ''' <summary>
            ''' Unknown is matched like any other name: it finds an entry whose SizeCode is
            ''' literally "Unknown", not entries whose codes fit no member.
            ''' </summary>
            Unknown = 19
        End Enum

#End Region


    End Class
#End Region

End Namespace

Namespace AdminInfo.Counter

#Region "CPrintCounterInfoList"
    ''' <summary>
    ''' プリントカウント
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Returns the stored CPrintCounterInfo reference cast from the inner list, so edits
        ''' through it change this list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                Return CType(List(index), CPrintCounterInfo)
            End Get
            Set(ByVal value As CPrintCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Appends at the end, so an entry added after one with the same Type is shadowed in both
        ''' lookups below.
        ''' </summary>
        Public Function Add(ByVal value As CPrintCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList
            ' The result holds new CPrintCounterInfo objects with the same Type and Count in the
            ' same positions.
            Dim objNewInstance As New CPrintCounterInfoList
            For i As Integer = 0 To Count - 1
                objNewInstance.Add(Item(i).Copy)
            Next
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 同値比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean

            ' False for Nothing; otherwise the counts are checked, then the elements position by
            ' position.
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Me.Count Then Return False
                For i As Integer = 0 To Me.Count - 1
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End If

            Return True
        End Function

        ''' <summary>
        ''' 指定種別によるカウント値取得処理
        ''' </summary>
        ''' <param name="_Type">指定種別</param>
        ''' <returns>カウント値</returns>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long

            ' The key is the name of an ETotalPrintCounterType member; for example, FullColorLarge
            ' becomes "FullColorLarge".
            Dim wsType As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                ' Type must equal that name exactly, and the first such entry wins.
                If Item(i).Type.Equals(wsType) = True Then
                    GetByType = Convert.ToInt64(Item(i).Count)
                    Exit Function
                End If
            Next

            ' -1 when no entry carries the name, which includes the case of an empty list.
            Return -1
        End Function

        ''' <summary>
        ''' 指定種別によるカウント値取得処理（旧値）
        ''' </summary>
        ''' <param name="_Type">指定種別</param>
        ''' <returns>カウント値</returns>
        Public Function GetByTypeA4(ByVal _Type As ETotalPrintCounterTypeA4) As Long

            ' ETotalPrintCounterTypeA4 repeats the first six names of ETotalPrintCounterType, so
            ' GetByTypeA4(BwLarge) and GetByType(BwLarge) read the same entry. The A4 enum has no
            ' member for the three LongSize entries.
            Dim wsType As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                If Item(i).Type.Equals(wsType) = True Then
                    GetByTypeA4 = Convert.ToInt64(Item(i).Count)
                    Exit Function
                End If
            Next

            ' Same -1 result as GetByType when the name is absent.
            Return -1
        End Function

#Region "Enum"
        ''' <summary>
        ''' 総合プリントカウンタータイプ ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください
        ''' </summary>
        Public Enum ETotalPrintCounterType As Integer
            ''' <summary>白黒 ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください</summary>
            BwTotal = 0    '0
            ''' <summary>カラー ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください</summary>
            FullColorTotal    '1
            ''' <summary>２カラー ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください</summary>
            BiColorTotal  '2
            ''' <summary>白黒(大判) ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください</summary>
            BwLarge   '3
            ''' <summary>カラー（大判） ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください</summary>
            FullColorLarge  '4
            ''' <summary>２カラー（大判） ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください</summary>
            BiColorLarge    '5
            ''' <summary>白黒（A3サイズ以上） ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください</summary>
            BwLongSize
            ''' <summary>カラー（A3サイズ以上） ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください</summary>
            FullColorLongSize
            ''' <summary>2カラー（A3サイズ以上） ※廃止、取得処理はCCounterCtrl.GetTotalPrintCounterInfoListを使用してください</summary>
            BiColorLongSize
        End Enum

        ''' <summary>
        ''' 総合プリントカウンタータイプ（旧値）<br/>
        ''' [注意]総合プリントカウンタータイプ（A3サイズ以上）を使用する代替処理として使用してください。
        ''' </summary>
        Public Enum ETotalPrintCounterTypeA4 As Integer
            ''' <summary>白黒</summary>
            BwTotal = 0    '0
            ''' <summary>カラー</summary>
            FullColorTotal    '1
            ''' <summary>２カラー</summary>
            BiColorTotal  '2
            ''' <summary>白黒(大判)</summary>
            BwLarge   '3
            ''' <summary>カラー（大判）</summary>
            FullColorLarge  '4
            ''' <summary>２カラー（大判）</summary>
            BiColorLarge    '5
        End Enum

#End Region

    End Class
#End Region

End Namespace
