' Holds detailed device counters as typed, XML-serializable collections: a container with by-size
' and mode counter lists, plus lists for print, scan/fax and total counters. Each list wraps
' CollectionBase with a typed indexer, Add, Insert and Remove. Each list copies element by element
' and compares elements pairwise in order. The print, scan/fax and total lists look up a counter
' by matching an enum member's name against each element's Type text, then convert that element's
' count text to a Long. Copy and Equals in the container pass the work to the lists, which pass it
' to the element classes.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    '''<summary>
    '''詳細カウンター情報
    '''</summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
        '<summary>
        'By Size Counter Info
        '</summary>
        Private myBySizeCounterInfoList As New CBySizeCounterInfoList
        '<summary>
        'Mode Counter (StatusPrint ASSY) Info
        '</summary>
        Private myModeCounterInfoList As New CModeCounterInfoList

        '<summary>
        'By Size Counter Info
        '</summary>
        Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
            Get
                ' Returns the stored list itself, so a caller that adds to it changes this object;
                ' Copy gives a separate set of lists and elements.
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property

        '<summary>
        'Mode Counter (StatusPrint ASSY) Info
        '</summary>
        Public Property ModeCounterInfoList() As CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property

        ' <summary>
        ' Copyメソッド
        ' </summary>
        ' <returns>コピーしたCDetailCounterInfoオブジェクトを返す</returns>
        Public Function Copy() As CDetailCounterInfo
            Dim NewObj As New CDetailCounterInfo
            With NewObj
                ' Each list is rebuilt through its own Copy, so the new object shares no list or
                ' element instance with this one.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With
            Return NewObj
        End Function

        ' <summary>
        ' 同値比較メソッド
        ' </summary>
        ' <param name="objInfo">比較するCDetailCounterInfoオブジェクト</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' The lists are checked in the same order Copy copies them, and the first mismatch
            ' returns False without looking at the mode counters.
            With objInfo
                'By Size Counter Info
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then
                    Return False
                End If

                'Mode Counter (StatusPrint ASSY) Info
                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    '<summary>
    '' CPrintCounterInfoListクラス
    '</summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase

        '<summary>
        '' Total Print Counter Type 用 Enumeration
        '</summary>
        ''Optionで追加
        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' Members have no explicit values, so BwTotal is 0 and BiColorLarge is 6. GetByType
            ''' matches by member name, so renaming a member changes which stored Type text it
            ''' finds, while reordering only changes the numbers.
            ''' </summary>
            BwTotal
            FullColorTotal
            BiColorTotal
            Total
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

        '<summary>
        'indexerプロパティ
        '</summary>
        Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                ' CType throws InvalidCastException if an element of another type was put in
                ' through the untyped IList interface; an index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException.
                Item = CType(List(index), CPrintCounterInfo)
            End Get
            Set(ByVal Value As CPrintCounterInfo)
                ' The assignment goes through CollectionBase validation, so assigning Nothing
                ' throws ArgumentNullException.
                List(index) = Value
            End Set
        End Property

        ' <summary>
        ' 追加メソッド
        ' </summary>
        ' <param name="value">追加する要素</param>
        ' <returns>追加value位置インデックス</returns>
        Public Function Add(ByVal value As CPrintCounterInfo) As Integer
            ' List.Add returns the new element's zero-based position, for example 2 when the list
            ' already holds two items. XmlSerializer also uses this typed Add and the indexer to
            ' learn the element type when it reads the list.
            Add = List.Add(value)
        End Function

        ' <summary>
        ' インデックス検索メソッド
        ' </summary>
        ' <param name="value">検索する値</param>
        ' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        ' <summary>
        ' 挿入メソッド
        ' </summary>
        ' <param name="index">挿入位置インデックス</param>
        ' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            ' Valid positions run from 0 to Count. Elements at and after the index move up by one.
            List.Insert(index, value)
        End Sub

        ' <summary>
        ' 削除メソッド
        ' </summary>
        ' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CPrintCounterInfo)
            ' The element class does not override Object.Equals, so matching is by reference and a
            ' value-equal copy is not found. CollectionBase throws ArgumentException when no
            ' element matches.
            List.Remove(value)
        End Sub

        ' <summary>
        ' 指定値有無検査関数
        ' </summary>
        ' <param name="value">検査する値</param>
        Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            ' Like IndexOf and Remove, this compares by reference, not with the typed Equals
            ' below, so a Copy of a stored element returns False.
            Contains = List.Contains(value)
        End Function

        ' <summary>
        ' コピー関数
        ' </summary>
        ' <returns>Copy後のクラス情報</returns>
        Public Function Copy() As CPrintCounterInfoList
            Dim objInfo As New CPrintCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                ' Each element goes through its own Copy, so later changes to an element in either
                ' list do not appear in the other.
                objInfo.Add(Me(i).Copy)
            Next
            Return objInfo
        End Function

        ' <summary>
        ' 同値検査関数
        ' </summary>
        ' <param name="objInfo">比較するCPrintCounterInfoListクラス</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            ' A Nothing argument counts as unequal rather than throwing.
            If objInfo Is Nothing Then
                Return False
            End If
            ' The lengths are checked first, so the loop can index both lists without running past
            ' either end.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Order matters: two lists holding the same counters in swapped positions compare
                ' as unequal.
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ' <summary>
        ' カウンタータイプによる値取得クラス
        ' </summary>
        ' <param name="_Type">取得したカウンターのタイプ</param>
        ' <returns>カウンター値、該当データ無し -1</returns>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            ' Enum ToString yields the member name, for example FullColorTotal gives
            ' "FullColorTotal", which is then compared case-sensitively with each element's Type.
            Dim tmp As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                ' Me(i).Count is the element's count text, not the collection's Count used as the
                ' loop bound. When several elements share a Type, the first one wins.
                If Me(i).Type.Equals(tmp) = True Then
                    ' Convert.ToInt64 turns "1520" into 1520 and Nothing into 0, but throws
                    ' FormatException on empty or non-numeric text such as the default "".
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            ' -1 means no element carries the requested type, which is also the result for an
            ' empty list.
            Return -1
        End Function
    End Class

    '<summary>
    'CScanFaxCounterInfoListクラス
    '</summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

        '<summary>
        ' Total Scan Fax Counter Type 用 Enumeration
        '</summary>
        ''Optionで追加
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' Values follow declaration order, from DocumentReadTotal = 0 to ScanPrintColorLarge =
            ''' 10; GetByType uses only the names.
            ''' </summary>
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            PrintTotal
            FaxPrintTotal
            ScanPrintBwTotal
            ScanPrintColorTotal
            PrintLarge
            ScanPrintBwLarge
            ScanPrintColorLarge
        End Enum

        '<summary>
        'indexerプロパティ
        '</summary>
        Default Public Property Item(ByVal index As Integer) As CScanFaxCounterInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Item = CType(List(index), CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property

        ' <summary>
        ' 追加メソッド
        ' </summary>
        ' <param name="value">追加する要素</param>
        ' <returns>追加value位置インデックス</returns>
        Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
            ' Nothing is rejected by CollectionBase with ArgumentNullException, so stored elements
            ' are never Nothing.
            Add = List.Add(value)
        End Function

        ' <summary>
        ' インデックス検索メソッド
        ' </summary>
        ' <param name="value">検索する値</param>
        ' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        ' <summary>
        ' 挿入メソッド
        ' </summary>
        ' <param name="index">挿入位置インデックス</param>
        ' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        ' <summary>
        ' 削除メソッド
        ' </summary>
        ' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CScanFaxCounterInfo)
            ' Removes only the very instance passed in and throws ArgumentException when that
            ' instance is not in the list.
            List.Remove(value)
        End Sub

        ' <summary>
        ' 指定値有無検査関数
        ' </summary>
        ' <param name="value">検査する値</param>
        ' <returns>結果True 存在する, False 存在しない</returns>
        Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        '<summary>
        ' コピー関数
        ' </summary>
        ' <returns>Copy後のクラス情報</returns>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim objInfo As New CScanFaxCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                ' The copy keeps the same order, so Equals on the result returns True.
                objInfo.Add(Me(i).Copy)
            Next
            Return objInfo
        End Function

        ' <summary>
        ' 同値検査関数
        ' </summary>
        ' <param name="objInfo">比較するCScanFaxCounterInfoListクラス</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            ' Nothing compares as unequal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Calls the element's typed Equals, which compares Type and then Count as text.
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ' <summary>
        ' カウンタータイプによる値取得クラス
        ' </summary>
        ' <param name="_Type">取得したカウンターのタイプ</param>
        ' <returns>カウンター値、該当データ無し -1</returns>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            ' For example FaxSend becomes "FaxSend"; an element whose Type is "faxsend" does not
            ' match.
            Dim tmp As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Type.Equals(tmp) = True Then
                    ' An element with Type "FaxSend" and Count "37" yields 37.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            ' The loop never runs on an empty list, so that case also lands here.
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Follows the same pattern as the print and scan/fax lists, keyed by ETotalCounterType2 names
    ''' matched against CTotalCounterInfo.Type.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits CollectionBase

        ' <summary>
        ' Total Counter Type 用 Enumeration
        ' </summary>
        Public Enum ETotalCounterType2
            ''' <summary>
            ''' Total is 0 and TotalLarge is 4 by declaration order.
            ''' </summary>
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
        End Enum

        '<summary>
        'indexerプロパティ
        '</summary>
        Default Public Property Item(ByVal index As Integer) As CTotalCounterInfo
            Get
                Item = CType(List(index), CTotalCounterInfo)
            End Get
            Set(ByVal Value As CTotalCounterInfo)
                List(index) = Value
            End Set
        End Property

        ' <summary>
        ' 追加メソッド
        ' </summary>
        ' <param name="value">追加する要素</param>
        ' <returns>追加value位置インデックス</returns>
        Public Function Add(ByVal value As CTotalCounterInfo) As Integer
            ' Both this Add and Insert reject Nothing through CollectionBase validation.
            Add = List.Add(value)
        End Function

        ' <summary>
        ' インデックス検索メソッド
        ' </summary>
        ' <param name="value">検索する値</param>
        ' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        ' <summary>
        ' 挿入メソッド
        ' </summary>
        ' <param name="index">挿入位置インデックス</param>
        ' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        ' <summary>
        ' 削除メソッド
        ' </summary>
        ' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CTotalCounterInfo)
            ' Compares by reference and throws ArgumentException if the instance is absent.
            List.Remove(value)
        End Sub

        ' <summary>
        ' 指定値有無検査関数
        ' </summary>
        ' <param name="value">検査する値</param>
        Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        ' <summary>
        ' コピー関数
        ' </summary>
        ' <returns>Copy後のクラス情報</returns>
        Public Function Copy() As CTotalCounterInfoList
            Dim objInfo As New CTotalCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                ' Builds the new list in the same order as this one.
                objInfo.Add(Me(i).Copy)
            Next
            Return objInfo
        End Function

        ' <summary>
        ' 同値検査関数
        ' </summary>
        ' <param name="objInfo">比較するCTotalCounterInfoListクラス</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            ' Nothing compares as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Compares position by position; a count of "900" against "0900" makes the lists
                ' differ.
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ' <summary>
        ' カウンタータイプによる値取得クラス
        ' </summary>
        ' <param name="_Type">取得したカウンターのタイプ</param>
        ' <returns>カウンター値、該当データ無し -1</returns>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            Dim tmp As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Type.Equals(tmp) = True Then
                    ' With elements ("Total", "900") and ("Paper", "40"), asking for Paper skips
                    ' the first element and returns 40.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            ' -1 when no Type text matches the member name.
            Return -1
        End Function
    End Class

End Namespace
