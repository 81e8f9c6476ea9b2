' Models a device's cumulative counters. Entry classes hold a counter name in Type, or a SizeCode
' with Index and PaperType, plus a value in Count, all as strings, and typed lists over
' CollectionBase collect those entries. Every list has an indexer, Add, Insert, Remove, IndexOf
' and Contains. Each list also has a Copy that rebuilds it from each entry's Copy and an Equals
' that compares two lists position by position. Most lists add GetByType lookups: these turn an
' enum member into its name, take the first entry with that name and convert its Count to Long, or
' return -1 if none matches.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter


'
'   プリントの積算カウンタ情報のリスト
'   (/OBSERVER/TOTAL/get/response)
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter")> Public Class CPrintCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' GetByType uses only the member names, because it searches for _Type.ToString(). The numbers
    ''' are never read there, so renaming a member changes which Type string is looked up, while
    ''' renumbering changes nothing in the lookup.
    ''' </summary>
    Public Enum ETotalPrintCounterType
        BwTotal = 0
        FullColorTotal = 1
        BiColorTotal = 2
        BwLarge = 3
        FullColorLarge = 4
        BiColorLarge = 5
        BwLongSize = 6
        FullColorLongSize = 7
        BiColorLongSize = 8
    End Enum

    ''' <summary>
    ''' The six names are the same as the first six of ETotalPrintCounterType, so
    ''' GetByTypeA4(BwLarge) finds exactly the entry GetByType(BwLarge) would; this enum just leaves
    ''' out the three LongSize names.
    ''' </summary>
    Public Enum ETotalPrintCounterTypeA4
        BwTotal = 0
        FullColorTotal = 1
        BiColorTotal = 2
        BwLarge = 3
        FullColorLarge = 4
        BiColorLarge = 5
    End Enum

    ' Properties
    Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
        Get
            ' CollectionBase's List raises ArgumentOutOfRangeException for an index outside 0 to
            ' Count-1.
            Return CType(List(index), DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
            List(index) = Value
        End Set
    End Property

    ' Methods
    Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo) As Integer
        ' Returns the zero-based position of the new entry, which equals the Count before the
        ' call; CollectionBase rejects Nothing with ArgumentNullException.
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo) As Integer
        ' Matching uses Object.Equals, which CPrintCounterInfo does not override (its Equals is
        ' only an overload taking CPrintCounterInfo). So IndexOf, Contains and Remove find only
        ' the same instance, not an entry with equal Type and Count; IndexOf returns -1 when the
        ' instance is absent.
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
        ' index may equal Count, which appends; a negative index or one larger than Count raises
        ' ArgumentOutOfRangeException.
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
        ' Through CollectionBase, an instance that is not in the list raises ArgumentException
        ' instead of being ignored.
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' The result is a new list whose entries come from each entry's Copy, in the same order.
    ''' Adding to or removing from the copy leaves this list untouched, and each copied entry is a
    ''' new CPrintCounterInfo holding the same Type and Count strings.
    ''' </summary>
    Public Function Copy() As CPrintCounterInfoList
        Dim objResultCpy As New CPrintCounterInfoList
        Dim idx As Integer

        For idx = 0 To Me.Count - 1
            objResultCpy.Add(Me.Item(idx).Copy())
        Next idx

        Return objResultCpy
    End Function

    '等価関数
    Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
        ' A Nothing argument counts as unequal, not as an error; a different number of entries is
        ' decided before any entry is compared.
        If (objInfo Is Nothing) Then Return False
        If (objInfo.Count <> Me.Count) Then Return False

        For idx As Integer = 0 To Count - 1
            ' Entries are compared at the same index, so two lists holding the same entries in a
            ' different order are unequal. The call goes through the argument's entry, whose typed
            ' Equals compares Type and then Count as ordinal strings; for example, Count 0100 and
            ' Count 100 differ.
            If (objInfo(idx).Equals(Me.Item(idx)) = False) Then Return False
        Next idx
        Return True
    End Function

    ''' <summary>
    ''' Looks up one counter by name and converts its text value. For example, with entries
    ''' (BwTotal, 1200) and (FullColorTotal, 345), GetByType(FullColorTotal) searches for the string
    ''' FullColorTotal, skips the first entry and returns 345.
    ''' </summary>
    Public Function [GetByType](ByVal _Type As ETotalPrintCounterType) As Long
        Dim sTypeName As String

        sTypeName = _Type.ToString()

        For ii As Integer = 0 To Me.Count - 1
            ' The match is ordinal and case-sensitive, so an entry named bwtotal is not found for
            ' BwTotal; when several entries share a name, the first in list order wins.
            If (Me(ii).Type.Equals(sTypeName)) Then
                ' Convert.ToInt64 parses Count with the current culture. Text that is not a whole
                ' number within Int64 range raises FormatException or OverflowException here
                ' instead of returning -1, while a Nothing Count gives 0.
                Return System.Convert.ToInt64(Me(ii).Count)
            End If
        Next ii

        Return -1   ' 要素が取得できない場合
    End Function

    ''' <summary>
    ''' The search is the same as in GetByType; only the parameter's enum type differs, which limits
    ''' callers to the six names ETotalPrintCounterTypeA4 defines.
    ''' </summary>
    Public Function [GetByTypeA4](ByVal _Type As ETotalPrintCounterTypeA4) As Long
        Dim sTypeName As String

        sTypeName = _Type.ToString()

        For ii As Integer = 0 To Me.Count - 1
            If (Me(ii).Type.Equals(sTypeName)) Then
                Return System.Convert.ToInt64(Me(ii).Count)
            End If
        Next ii

        Return -1   ' 要素が取得できない場合
    End Function

End Class


'
'   ScanFaxの積算カウンタ情報のリスト
'   (/OBSERVER/TOTAL/get/response)
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter")> Public Class CScanFaxCounterInfoList
    Inherits CollectionBase

    '// define parameters
    '(mod)Lメディア実装 2016/09/20 ---start---
    Public Enum ETotalScanFaxCounterType
        ''' <summary>
        ''' As in the print list, only these names reach the lookup, and they must match the
        ''' entries' Type strings exactly.
        ''' </summary>
        DocumentReadTotal = 0
        DocumentReadLarge = 1
        FaxReceive = 2
        FaxSend = 3
        ScanPrintBwTotal = 4
        ScanPrintColorTotal = 5
        ScanPrintBwLarge = 6
        ScanPrintColorLarge = 7
        DocxOcrOff = 8
        DocxOcrOn = 9
        XlsxOcrOff = 10
        XlsxOcrOn = 11
        PptxOcrOff = 12
        PptxOcrOn = 13
        NetworkFaxSendBWTotal = 14
        NetworkFaxSendColorTotal = 15
        ScanSendBWTotal = 16
        ScanSendColorTotal = 17
    End Enum
    '(mod)Lメディア搭載のためのシステム周り改修及び積算、認証対応 2016/11/07 ---start---
    Public Enum ETotalScanFaxCounterTypeForSolrovikS
        ''' <summary>
        ''' Every name here also exists in ETotalScanFaxCounterType, but several carry other
        ''' numbers; for example, ScanPrintBwLarge is 7 here and 6 there. Since the lookup searches
        ''' by name, the numbers do not affect which entry is found. Of the OCR names, only
        ''' PptxOcrOff appears here.
        ''' </summary>
        DocumentReadTotal = 0
        DocumentReadLarge = 1
        FaxReceive = 2
        FaxSend = 3
        ScanPrintBwTotal = 4
        ScanPrintColorTotal = 5
        PptxOcrOff = 6
        ScanPrintBwLarge = 7
        ScanPrintColorLarge = 8
        NetworkFaxSendBWTotal = 9
        NetworkFaxSendColorTotal = 10
        ScanSendBWTotal = 11
        ScanSendColorTotal = 12
    End Enum
    '(mod)Lメディア搭載のためのシステム周り改修及び積算、認証対応 2016/11/07 ---end---
    '(mod)Lメディア実装 2016/09/20 ---end---

    Public Function [GetByTypeSolrovikSDevice](ByVal _Type As ETotalScanFaxCounterTypeForSolrovikS) As Long
        Dim sTypeName As String

        ' The enum member's name is searched for among the entries' Type strings, with the first
        ' match winning, and that entry's Count goes through Convert.ToInt64. A result of -1 means
        ' no entry carries the name, for example PptxOcrOff on a list without that entry.
        sTypeName = _Type.ToString()

        For ii As Integer = 0 To Me.Count - 1
            If (Me(ii).Type.Equals(sTypeName)) Then
                Return System.Convert.ToInt64(Me(ii).Count)
            End If
        Next ii

        Return -1   ' 要素が取得できない場合
    End Function

    ''' <summary>
    ''' Same search as GetByTypeSolrovikSDevice, over the wider ETotalScanFaxCounterType names that
    ''' include the OCR counters.
    ''' </summary>
    Public Function [GetByType](ByVal _Type As ETotalScanFaxCounterType) As Long
        Dim sTypeName As String

        sTypeName = _Type.ToString()

        For ii As Integer = 0 To Me.Count - 1
            If (Me(ii).Type.Equals(sTypeName)) Then
                ' The same conversion rules apply as in the print list: text that is not a whole
                ' number raises an exception instead of yielding -1.
                Return System.Convert.ToInt64(Me(ii).Count)
            End If
        Next ii

        Return -1   ' 要素が取得できない場合
    End Function

    ' Properties
    Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo
        Get
            Return CType(List(index), DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
            List(index) = Value
        End Set
    End Property

    ' Methods
    Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo) As Integer
        ' Returns the new entry's index; CollectionBase refuses Nothing with
        ' ArgumentNullException.
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo) As Integer
        ' Finds only the same instance, because CScanFaxCounterInfo's Equals is an overload, not
        ' an override of Object.Equals.
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CScanFaxCounterInfoList
        Dim objResultCpy As New CScanFaxCounterInfoList
        Dim idx As Integer

        ' Each entry is rebuilt through CScanFaxCounterInfo.Copy, so the copy shares no entry
        ' objects with this list.
        For idx = 0 To Me.Count - 1
            objResultCpy.Add(Me.Item(idx).Copy())
        Next idx

        Return objResultCpy
    End Function

    '等価関数
    Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
        If (objInfo Is Nothing) Then Return False
        If (objInfo.Count <> Me.Count) Then Return False

        For idx As Integer = 0 To Count - 1
            ' The comparison is pairwise and order-sensitive; equal entry counts were checked
            ' above, so idx is valid in both lists.
            If (objInfo(idx).Equals(Me.Item(idx)) = False) Then Return False
        Next idx
        Return True
    End Function

End Class


'
'   通算の積算カウンタ情報のリスト
'   (/OBSERVER/TOTAL/get/response)
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter")> Public Class CTotalCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' One enum mixes totals, paper sizes, N-in-1 and paper types. GetByType searches for the
    ''' member name, so PaperSizeIn8_1_2x12_11_16, for example, must appear in an entry's Type
    ''' spelled exactly that way, underscores included.
    ''' </summary>
    Public Enum ETotalCounterType2      '// 通算用カウンタ
        Total = 0
        DuplexTotal = 1
        Document = 2
        Paper = 3
        TotalLarge = 4
        PrintPageTotal = 5
        PaperSizeA3 = 6
        PaperSizeA4 = 7
        PaperSizeB4 = 8
        PaperSizeB5 = 9
        PaperSizeStatement = 10
        PaperSizeLetter = 11
        PaperSizeLegal = 12
        PaperSizeLedger = 13
        PaperSizeLong = 14
        PaperSizeJapaneseDoublePostCard = 15
        PaperSizeIn8x10 = 16
        PaperSizeIn8_1_2x12_11_16 = 17
        PaperSizeIn8x10_1_2 = 18
        PaperSizeOther = 19
        Nin12in1 = 20
        Nin14in1 = 21
        Nin1Other = 22
        PaperTypeNormal = 23
        PaperTypeNotDuplex = 24
        PaperTypeUser = 25
        PaperTypeOther = 26
    End Enum

    ' Properties
    Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
        Get
            Return CType(List(index), DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
            List(index) = Value
        End Set
    End Property

    ' Methods
    Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo) As Integer
        ' Matches by reference, as in the other lists, because CTotalCounterInfo only overloads
        ' Equals.
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CTotalCounterInfoList
        Dim objResultCpy As New CTotalCounterInfoList
        Dim idx As Integer

        ' An empty list gives an empty copy, because the loop runs from 0 to -1 and does nothing.
        For idx = 0 To Me.Count - 1
            objResultCpy.Add(Me.Item(idx).Copy())
        Next idx

        Return objResultCpy
    End Function

    '等価関数
    Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
        If (objInfo Is Nothing) Then Return False
        If (objInfo.Count <> Me.Count) Then Return False

        For idx As Integer = 0 To Count - 1
            ' Delegates to CTotalCounterInfo's typed Equals at each position, so a Nothing entry
            ' in either list is not handled here.
            If (objInfo(idx).Equals(Me.Item(idx)) = False) Then Return False
        Next idx
        Return True
    End Function

    Public Function [GetByType](ByVal _Type As ETotalCounterType2) As Long
        Dim sTypeName As String

        ' With ETotalCounterType2.DuplexTotal, the search string is DuplexTotal; the enum value 1
        ' plays no part.
        sTypeName = _Type.ToString()

        For ii As Integer = 0 To Me.Count - 1
            If (Me(ii).Type.Equals(sTypeName)) Then
                Return System.Convert.ToInt64(Me(ii).Count)
            End If
        Next ii

        Return -1   ' 要素が取得できない場合
    End Function

End Class

End Namespace

Namespace AdminInfo.Counter.Parameter


'
'   積算カウンタ情報（コピー関連後処理）
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter.Parameter")> Public Class CCopyCounterInfo
    ''' <summary>
    ''' Type holds the counter name and Count its value; both start empty, so Copy and Equals can
    ''' call members on them unless a setter stores Nothing.
    ''' </summary>
    Private myType As String = ""   ' 種類
    Private myCount As String = ""   ' 値

    Public Property [Type]() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property [Count]() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor to create the object before it
    ''' fills the properties.
    ''' </summary>
    Public Sub New()
    End Sub

    '**************************************************************************
    '* ｺﾋﾟｰ ｺﾝｽﾄﾗｸﾀ
    '**************************************************************************
    Public Overloads Function Copy() As CCopyCounterInfo

        ' Both strings are assigned to the new instance; sharing them is enough because strings
        ' cannot change.
        Return New CCopyCounterInfo() With {.Type = Type, .Count = Count}

    End Function

    '**************************************************************************
    '* 等価関数
    '**************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
        ' objInfo must not be Nothing; Type is compared before Count, and both comparisons are
        ' ordinal and case-sensitive.
        If (Me.Type.Equals(objInfo.Type) = False) Then Return False
        If (Me.Count.Equals(objInfo.Count) = False) Then Return False

        Return True
    End Function

End Class


'
'   積算カウンタ情報（モード）
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter.Parameter")> Public Class CModeCounterInfo
    Private myType As String = ""   ' 種類
    Private myCount As String = ""   ' 値

    Public Property [Type]() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property [Count]() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**************************************************************************
    '* ｺﾋﾟｰ ｺﾝｽﾄﾗｸﾀ
    '**************************************************************************
    Public Overloads Function Copy() As CModeCounterInfo

        ' Carries Type and Count over unchanged into a new instance; CModeCounterInfoList.Copy
        ' calls this for each entry.
        Return New CModeCounterInfo() With {.Type = Type, .Count = Count}

    End Function

    '**************************************************************************
    '* 等価関数
    '**************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
        ' Equal only when both strings match exactly; an entry with the same Type but Count 10
        ' against one with Count 11 fails on the second check.
        If (Me.Type.Equals(objInfo.Type) = False) Then Return False
        If (Me.Count.Equals(objInfo.Count) = False) Then Return False

        Return True
    End Function
End Class


''' <summary>
''' Holds CModeCounterInfo entries; unlike the print, scan/fax, total and by-size lists, it has no
''' GetByType lookup, so callers reach entries by index or by instance.
''' </summary>
<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter.Parameter")> Public Class CModeCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' Calls CollectionBase's constructor, which starts with an empty list.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    '**************************************************************************
    '* ｲﾝﾃﾞｸｻ
    '**************************************************************************
    Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
        Get
            Return CType(List.Item(index), CModeCounterInfo)
        End Get
        Set(ByVal Value As CModeCounterInfo)
            ' Replacing an entry goes through CollectionBase, which rejects Nothing with
            ' ArgumentNullException and an out-of-range index with ArgumentOutOfRangeException.
            List.Item(index) = CType(Value, CModeCounterInfo)
        End Set
    End Property

    '**************************************************************************
    '* Add
    '**************************************************************************
    Public Function Add(ByVal value As CModeCounterInfo) As Integer
        Return List.Add(CType(value, CModeCounterInfo))
    End Function

    '**************************************************************************
    '* IndexOf
    '**************************************************************************
    Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
        Return List.IndexOf(CType(value, CModeCounterInfo))
    End Function

    '**************************************************************************
    '* Insert
    '**************************************************************************
    Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
        List.Insert(index, CType(value, CModeCounterInfo))
    End Sub

    '**************************************************************************
    '* Remove
    '**************************************************************************
    Public Sub Remove(ByVal value As CModeCounterInfo)
        ' Removal is by reference; an instance not in the list raises ArgumentException.
        List.Remove(CType(value, CModeCounterInfo))
    End Sub

    '**************************************************************************
    '* Contains
    '**************************************************************************
    Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
        Return List.Contains(CType(value, CModeCounterInfo))
    End Function

    Public Function Copy() As CModeCounterInfoList
        Dim objResultCpy As New CModeCounterInfoList
        Dim idx As Integer

        ' Entries are copied one by one in their current order, so the copy's indices match this
        ' list's.
        For idx = 0 To Me.Count - 1
            objResultCpy.Add(Me.Item(idx).Copy())
        Next idx

        Return objResultCpy
    End Function

    '等価関数
    Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
        ' Nothing is unequal; lists of different length fail before any entry is read.
        If (objInfo Is Nothing) Then Return False
        If (objInfo.Count <> Me.Count) Then Return False

        For idx As Integer = 0 To Count - 1
            If (objInfo(idx).Equals(Me.Item(idx)) = False) Then Return False
        Next idx
        Return True
    End Function
End Class


'
'   給紙ｶｳﾝﾄ（紙の摩耗）
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter.Parameter")> Public Class CPaperSheetCounterInfo
    Private myType As String = ""   ' 値の取得条件
    Private myCount As String = ""   ' 値

    Public Property [Type]() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property [Count]() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**************************************************************************
    '* ｺﾋﾟｰ ｺﾝｽﾄﾗｸﾀ
    '**************************************************************************
    Public Function Copy() As CPaperSheetCounterInfo

        ' Produces a separate instance holding the same Type and Count strings.
        Return New CPaperSheetCounterInfo() With {.Type = Type, .Count = Count}

    End Function

    '**************************************************************************
    '* 等価関数
    '**************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CPaperSheetCounterInfo) As Boolean
        ' Type is checked first, so entries taken under different conditions are rejected without
        ' comparing Count.
        If (Me.Type.Equals(objInfo.Type) = False) Then Return False
        If (Me.Count.Equals(objInfo.Count) = False) Then Return False

        Return True
    End Function

End Class


'
'   積算カウンタ情報（プリント後処理）
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter.Parameter")> Public Class CPrintCounterInfo
    Private myType As String = ""   ' 種類
    Private myCount As String = ""   ' 値

    Public Property [Type]() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property [Count]() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**************************************************************************
    '* ｺﾋﾟｰ ｺﾝｽﾄﾗｸﾀ
    '**************************************************************************
    Public Overloads Function Copy() As CPrintCounterInfo

        ' CPrintCounterInfoList.Copy calls this for each entry, so a copied list holds new entry
        ' objects with the same strings.
        Return New CPrintCounterInfo() With {.Type = Type, .Count = Count}

    End Function

    '**************************************************************************
    '* 等価関数
    '**************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
        ' CPrintCounterInfoList.Equals uses this at each position, and this typed overload gives
        ' value comparison there; the list's IndexOf, Contains and Remove go through Object.Equals
        ' instead.
        If (Me.Type.Equals(objInfo.Type) = False) Then Return False
        If (Me.Count.Equals(objInfo.Count) = False) Then Return False

        Return True
    End Function

End Class


'
'   積算カウンタ情報（ScanFax）
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter.Parameter")> Public Class CScanFaxCounterInfo
    Private myType As String = ""   ' 種類
    Private myCount As String = ""   ' 値

    Public Property [Type]() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property [Count]() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**************************************************************************
    '* ｺﾋﾟｰ ｺﾝｽﾄﾗｸﾀ
    '**************************************************************************
    Public Overloads Function Copy() As CScanFaxCounterInfo

        ' CScanFaxCounterInfoList.Copy calls this for each entry.
        Return New CScanFaxCounterInfo() With {.Type = Type, .Count = Count}

    End Function

    '**************************************************************************
    '* 等価関数
    '**************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
        ' Compares the name and value text; the list's GetByType never calls this, since it
        ' matches on Type alone.
        If (Me.Type.Equals(objInfo.Type) = False) Then Return False
        If (Me.Count.Equals(objInfo.Count) = False) Then Return False

        Return True
    End Function

End Class


'
'   機能別積算カウンタ情報（プリント後処理）
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter.Parameter")> Public Class CBySizeCounterInfo
    ''' <summary>
    ''' All four values are text; CBySizeCounterInfoList.GetByType matches on mySizeCode only and
    ''' reads myCount, ignoring myIndex and myPaperType.
    ''' </summary>
    Private myIndex As String = ""
    Private mySizeCode As String = ""
    Private myPaperType As String = ""
    Private myCount As String = ""

    ''' <summary>
    ''' Each constant's value is its name in mixed case; for example, CUSTOMPAPER12 holds
    ''' CustomPaper12.
    ''' </summary>
    Public Const [CUSTOMPAPER1] As String = "CustomPaper1"
    Public Const [CUSTOMPAPER2] As String = "CustomPaper2"
    Public Const [CUSTOMPAPER3] As String = "CustomPaper3"
    Public Const [CUSTOMPAPER4] As String = "CustomPaper4"
    Public Const [CUSTOMPAPER5] As String = "CustomPaper5"
    Public Const [CUSTOMPAPER6] As String = "CustomPaper6"
    Public Const [CUSTOMPAPER7] As String = "CustomPaper7"
    Public Const [CUSTOMPAPER8] As String = "CustomPaper8"
    Public Const [CUSTOMPAPER9] As String = "CustomPaper9"
    Public Const [CUSTOMPAPER10] As String = "CustomPaper10"
    Public Const [CUSTOMPAPER11] As String = "CustomPaper11"
    Public Const [CUSTOMPAPER12] As String = "CustomPaper12"
    Public Const [CUSTOMPAPER13] As String = "CustomPaper13"
    Public Const [CUSTOMPAPER14] As String = "CustomPaper14"
    Public Const [CUSTOMPAPER15] As String = "CustomPaper15"
    Public Const [CUSTOMPAPER16] As String = "CustomPaper16"
    Public Const [CUSTOMPAPER17] As String = "CustomPaper17"
    Public Const [CUSTOMPAPER18] As String = "CustomPaper18"
    Public Const [CUSTOMPAPER19] As String = "CustomPaper19"
    Public Const [CUSTOMPAPER20] As String = "CustomPaper20"

    Public Property [Index]() As String
        Get
            Return myIndex
        End Get
        Set(ByVal Value As String)
            myIndex = Value
        End Set
    End Property

    Public Property [SizeCode]() As String
        Get
            Return mySizeCode
        End Get
        Set(ByVal Value As String)
            mySizeCode = Value
        End Set
    End Property

    Public Property [PaperType]() As String
        Get
            Return myPaperType
        End Get
        Set(ByVal Value As String)
            myPaperType = Value
        End Set
    End Property

    Public Property [Count]() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**************************************************************************
    '* ｺﾋﾟｰ ｺﾝｽﾄﾗｸﾀ
    '**************************************************************************
    Public Overloads Function Copy() As CBySizeCounterInfo

        ' All four strings are carried over unchanged into the new instance.
        Return New CBySizeCounterInfo() With {.Index = Index, .SizeCode = SizeCode, .PaperType = PaperType, .Count = Count}

    End Function

    '**************************************************************************
    '* 等価関数
    '**************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
        ' Checks Index, SizeCode, PaperType and then Count, returning False at the first
        ' difference; two entries for the same size but a different PaperType are therefore
        ' unequal.
        With objInfo
            If (Me.Index.Equals(.Index) = False) Then Return False
            If (Me.SizeCode.Equals(.SizeCode) = False) Then Return False
            If (Me.PaperType.Equals(.PaperType) = False) Then Return False
            If (Me.Count.Equals(.Count) = False) Then Return False
        End With

        Return True
    End Function

End Class

''' <summary>
''' Collects per-size entries; besides the usual list members, it offers a GetByType keyed on size
''' code instead of Type.
''' </summary>
<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter.Parameter")> Public Class CBySizeCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' GetByType looks for these member names in SizeCode, so In8_1_2x11, for example, must be
    ''' stored exactly as In8_1_2x11; to the search, Unknown is an ordinary name like any other.
    ''' </summary>
    Public Enum EComSizeCode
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
        In11x17 = 13
        In8_1_2x14 = 14
        In8_1_2x11 = 15
        In7_1_4x10_1_2 = 16
        In5_1_2x8_1_2 = 17
        JapanesePostCard = 18
        Unknown = 19
    End Enum

    Public Sub New()
        MyBase.New()
    End Sub

    '**************************************************************************
    '* ｲﾝﾃﾞｸｻ
    '**************************************************************************
    Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
        Get
            Return CType(List.Item(index), CBySizeCounterInfo)
        End Get
        Set(ByVal Value As CBySizeCounterInfo)
            List.Item(index) = CType(Value, CBySizeCounterInfo)
        End Set
    End Property

    '**************************************************************************
    '* Add
    '**************************************************************************
    Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
        ' Returns the new position; CollectionBase refuses Nothing with ArgumentNullException.
        Return List.Add(CType(value, CBySizeCounterInfo))
    End Function

    '**************************************************************************
    '* IndexOf
    '**************************************************************************
    Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
        Return List.IndexOf(CType(value, CBySizeCounterInfo))
    End Function

    '**************************************************************************
    '* Insert
    '**************************************************************************
    Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
        List.Insert(index, CType(value, CBySizeCounterInfo))
    End Sub

    '**************************************************************************
    '* Remove
    '**************************************************************************
    Public Sub Remove(ByVal value As CBySizeCounterInfo)
        ' Removal is by instance; an entry with equal fields but a different identity is not found
        ' and raises ArgumentException.
        List.Remove(CType(value, CBySizeCounterInfo))
    End Sub

    '**************************************************************************
    '* Contains
    '**************************************************************************
    Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
        Return List.Contains(CType(value, CBySizeCounterInfo))
    End Function

    Public Function Copy() As CBySizeCounterInfoList
        Dim objResultCpy As New CBySizeCounterInfoList
        Dim idx As Integer

        ' Each entry is rebuilt through CBySizeCounterInfo.Copy, in order, so the copy and this
        ' list share no entry objects.
        For idx = 0 To Me.Count - 1
            objResultCpy.Add(Me.Item(idx).Copy())
        Next idx

        Return objResultCpy
    End Function

    '等価関数
    Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
        If (objInfo Is Nothing) Then Return False
        If (objInfo.Count <> Me.Count) Then Return False

        For idx As Integer = 0 To Count - 1
            ' The comparison is position by position, so the same per-size entries in a different
            ' order make the lists unequal.
            If (objInfo(idx).Equals(Me.Item(idx)) = False) Then Return False
        Next idx
        Return True
    End Function

    ''' <summary>
    ''' Searches for _Type.ToString() in SizeCode, ignoring Index and PaperType. For example, with
    ''' entries (A4, PaperType X, Count 500) and then (A4, PaperType Y, Count 20), GetByType(A4)
    ''' returns 500, because the first match wins.
    ''' </summary>
    Public Function [GetByType](ByVal _Type As EComSizeCode) As Long
        Dim sTypeName As String

        sTypeName = _Type.ToString()

        For ii As Integer = 0 To Me.Count - 1
            If (Me(ii).SizeCode.Equals(sTypeName)) Then
                ' Convert.ToInt64 turns the Count text into Long; text that is not a whole number
                ' raises an exception instead of yielding -1.
                Return System.Convert.ToInt64(Me(ii).Count)
            End If
        Next ii

        Return -1   ' 要素が取得できない場合
    End Function

End Class


'
'   通算の積算カウンタ情報（プリント後処理）
'

<XmlType(Namespace:="DataObjectV613.Device.AdminInfo.Counter.Parameter")> Public Class CTotalCounterInfo
    ''' <summary>
    ''' CTotalCounterInfoList.GetByType compares Type against ETotalCounterType2 member names and
    ''' parses Count when it finds a match.
    ''' </summary>
    Private myType As String = ""   ' 種類
    Private myCount As String = ""   ' 値

    Public Property [Type]() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property [Count]() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**************************************************************************
    '* ｺﾋﾟｰ ｺﾝｽﾄﾗｸﾀ
    '**************************************************************************
    Public Overloads Function Copy() As CTotalCounterInfo

        ' CTotalCounterInfoList.Copy calls this for each entry.
        Return New CTotalCounterInfo() With {.Type = Type, .Count = Count}

    End Function

    '**************************************************************************
    '* 等価関数
    '**************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
        ' objInfo must not be Nothing; equal means the same Type and Count text, compared
        ' ordinally.
        If (Me.Type.Equals(objInfo.Type) = False) Then Return False
        If (Me.Count.Equals(objInfo.Count) = False) Then Return False

        Return True
    End Function

End Class

End Namespace
