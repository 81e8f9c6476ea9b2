' Defines XML-serializable data objects for device counter readings, plus two administrative
' records: a certificate body and storage information. Each list class wraps CollectionBase with
' typed Item, Add, IndexOf, Insert, Remove and Contains members that forward to the base List.
' Each list also adds Copy, which fills a new list from each element's Copy, and a typed Equals
' that compares elements pair by pair in order. The print, scan/fax, total and by-size lists also
' offer GetByType, which turns an enum member into its name and returns the Count of the first
' element whose Type or SizeCode equals that name, or -1 when none does. Every counter element
' keeps its values as strings that start out empty, so counts stay in textual form until GetByType
' converts them.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter

    ''' <summary>
    ''' Typed collection of CPrintCounterInfo. XmlSerializer can treat it as a collection because it
    ''' exposes a public Add and an Integer Default indexer; the XmlType attribute fixes the XML
    ''' namespace of its serialized type.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter"))> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Only the member names matter to GetByType, which matches them as text against each
        ''' element's Type. Renaming a member breaks lookups of data that still carries the old
        ''' name, while reordering or renumbering has no effect on them.
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal = 0
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum


        ''' <summary>
        ''' Parameterless constructor that XmlSerializer needs to create the list while reading XML.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Typed view over the base List. The Get cast fails with InvalidCastException only if a
        ''' non-CPrintCounterInfo object got into the list by another route, and an index outside 0
        ''' to Count - 1 raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                Return CType(Me.List(index), CPrintCounterInfo)
            End Get
            Set(ByVal Value As CPrintCounterInfo)
                ' Writing through List rather than InnerList runs CollectionBase validation, which
                ' rejects Nothing with ArgumentNullException. This keeps the loops in Copy, Equals
                ' and GetByType from meeting a Nothing element.
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position at which the element was appended. For example, the
        ''' first Add on an empty list returns 0.
        ''' </summary>
        Public Overloads Function Add(ByVal value As CPrintCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' Element classes only overload Equals with a typed parameter and do not override
        ''' Object.Equals. IndexOf, Contains and Remove therefore find the same instance only; an
        ''' equal-valued copy made by Copy is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first reference-identical entry. CollectionBase raises ArgumentException
        ''' when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CPrintCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list and adds a fresh element per entry, so changing an element of the
        ''' result does not touch the source. Order and count are preserved, and an empty list
        ''' yields a new empty list.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList
            Dim strCopy As New CPrintCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                strCopy.Add(Item(i).Copy)
            Next
            Return strCopy
        End Function

        ''' <summary>
        ''' Order-sensitive comparison: two lists holding the same elements in a different order
        ''' compare as unequal. A Nothing argument gives False rather than an exception.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' The count check comes first so the loop below can index objInfo up to Me.Count - 1
            ' without running past its end.
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Each element's Equals is called on the other list's element with this list's
                ' element as the argument. Both are non-Nothing here because the base List rejects
                ' Nothing.
                If Not (objInfo.Item(i).Equals(Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns the count for one named counter as Int64, or -1 when no element carries that
        ''' name. A stored Count of "-1" therefore cannot be told apart from an absent counter.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Int64

            ' Enum ToString yields the member name. For example,
            ' ETotalPrintCounterType.FullColorLarge gives "FullColorLarge", not "4".
            Dim TaegetType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                ' String.Equals is ordinal and case-sensitive, so "fullcolortotal" does not match
                ' FullColorTotal. The loop stops at the first match, so a later duplicate Type is
                ' never read.
                If Me.Item(i).Type.Equals(TaegetType) Then
                    ' Convert.ToInt64 parses the stored text. An element with Type "BwTotal" and
                    ' Count "12345" returns 12345, while an empty or non-numeric Count raises
                    ' FormatException instead of falling back to -1.
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            ' Reached on an empty list or when no element's Type equals the enum name.
            Return -1
        End Function


    End Class

    ''' <summary>
    ''' Typed collection of CScanFaxCounterInfo with the same members and behaviour as
    ''' CPrintCounterInfoList, keyed by ETotalScanFaxCounterType.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter"))> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Member names are matched as text against element Type values by GetByType below, so the
        ''' spelling of each name, for example DocxOcrOn, is what has to agree with the stored data.
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            DocumentReadTotal = 0
            DocumentReadLarge
            FaxReceive
            FaxSend
            ScanPrintBwTotal
            ScanPrintColorTotal
            ScanPrintBwLarge
            ScanPrintColorLarge
            DocxOcrOff
            DocxOcrOn
            XlsxOcrOff
            XlsxOcrOn
            PptxOcrOff
            PptxOcrOn
        End Enum

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CScanFaxCounterInfo
            Get
                Return CType(Me.List(index), CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As CScanFaxCounterInfo)
                Me.List(index) = Value
            End Set
        End Property

        Public Overloads Function Add(ByVal value As CScanFaxCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CScanFaxCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Produces an independent list through each element's Copy, keeping the original order.
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim strCopy As New CScanFaxCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                strCopy.Add(Item(i).Copy)
            Next
            Return strCopy
        End Function

        ''' <summary>
        ''' Equal only when both lists have the same length and each pair at the same position
        ''' matches on Type and Count.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If Not (objInfo.Item(i).Equals(Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' For example, a list holding an element with Type "FaxSend" and Count "87" returns 87 for
        ''' ETotalScanFaxCounterType.FaxSend and -1 for FaxReceive if no element carries that name.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Int64

            Dim TaegetType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                If Me.Item(i).Type.Equals(TaegetType) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function

    End Class

    ''' <summary>
    ''' Typed collection of CTotalCounterInfo with the same members and behaviour as the print and
    ''' scan/fax lists, keyed by ETotalCounterType2.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter"))> _
    Public Class CTotalCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Without explicit values the members still number from 0. Only their names are used by
        ''' GetByType.
        ''' </summary>
        Public Enum ETotalCounterType2
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
            PrintPageTotal
        End Enum

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CTotalCounterInfo
            Get
                Return CType(Me.List(index), CTotalCounterInfo)
            End Get
            Set(ByVal Value As CTotalCounterInfo)
                Me.List(index) = Value
            End Set
        End Property

        Public Overloads Function Add(ByVal value As CTotalCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTotalCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As CTotalCounterInfoList
            Dim strCopy As New CTotalCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                strCopy.Add(Item(i).Copy)
            Next
            Return strCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If Not (objInfo.Item(i).Equals(Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' For example, ETotalCounterType2.PrintPageTotal is looked up as the text
        ''' "PrintPageTotal". The first element whose Type equals it supplies the parsed Count.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Int64

            Dim TaegetType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                If Me.Item(i).Type.Equals(TaegetType) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            Return -1
        End Function

    End Class

End Namespace
Namespace AdminInfo.Counter.Parameter
''' <summary>
''' Typed collection of CBySizeCounterInfo in the Parameter namespace. Unlike the other lists, its
''' lookup key is the element's SizeCode rather than a Type property.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter.Parameter"))> _
Public Class CBySizeCounterInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' Names written with underscores, such as In8_1_2x14, are compared verbatim, so SizeCode data
    ''' must use that exact spelling for GetByType to find it.
    ''' </summary>
    Public Enum EComSizeCode
        A3 = 0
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
        ''' Unknown is an ordinary name here and matches only an element whose SizeCode is the text
        ''' "Unknown".
        ''' </summary>
        Unknown
    End Enum

    Public Sub New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
        Get
            Return CType(Me.List(index), CBySizeCounterInfo)
        End Get
        Set(ByVal Value As CBySizeCounterInfo)
            Me.List(index) = Value
        End Set
    End Property

    Public Overloads Function Add(ByVal value As CBySizeCounterInfo) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CBySizeCounterInfo)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
        Return Me.List.Contains(value)
    End Function

    Public Function Copy() As CBySizeCounterInfoList
        Dim strCopy As New CBySizeCounterInfoList
        For i As Integer = 0 To Me.Count - 1
            strCopy.Add(Item(i).Copy)
        Next
        Return strCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If Not (objInfo.Count = Me.Count) Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If Not (objInfo.Item(i).Equals(Item(i))) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Looks up by paper size name. Entries whose SizeCode is one of the CustomPaper strings cannot
    ''' be reached through it, because those names are not members of EComSizeCode.
    ''' </summary>
    Public Function GetByType(ByVal _Type As EComSizeCode) As Int64
        Dim TaegetType As String = _Type.ToString
        For i As Integer = 0 To Count - 1
            ' SizeCode is compared ordinally and case-sensitively. PaperType and Index take no
            ' part in the match, so when several paper types share a size, the first entry in list
            ' order wins.
            If Me.Item(i).SizeCode.Equals(TaegetType) Then
                Return Convert.ToInt64(Me.Item(i).Count)
            End If
        Next
        Return -1
    End Function

End Class

''' <summary>
''' One by-size counter entry. All four values are kept as text, and Copy and Equals cover every one
''' of them.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter.Parameter"))> _
Public Class CBySizeCounterInfo

    ''' <summary>
    ''' Fixed SizeCode strings for twenty custom paper slots. GetByType does not consult them, so
    ''' code that handles custom sizes compares SizeCode with these strings directly.
    ''' </summary>
    Public Const _
    CUSTOMPAPER1 As String = "CustomPaper1", _
    CUSTOMPAPER2 As String = "CustomPaper2", _
    CUSTOMPAPER3 As String = "CustomPaper3", _
    CUSTOMPAPER4 As String = "CustomPaper4", _
    CUSTOMPAPER5 As String = "CustomPaper5", _
    CUSTOMPAPER6 As String = "CustomPaper6", _
    CUSTOMPAPER7 As String = "CustomPaper7", _
    CUSTOMPAPER8 As String = "CustomPaper8", _
    CUSTOMPAPER9 As String = "CustomPaper9", _
    CUSTOMPAPER10 As String = "CustomPaper10", _
    CUSTOMPAPER11 As String = "CustomPaper11", _
    CUSTOMPAPER12 As String = "CustomPaper12", _
    CUSTOMPAPER13 As String = "CustomPaper13", _
    CUSTOMPAPER14 As String = "CustomPaper14", _
    CUSTOMPAPER15 As String = "CustomPaper15", _
    CUSTOMPAPER16 As String = "CustomPaper16", _
    CUSTOMPAPER17 As String = "CustomPaper17", _
    CUSTOMPAPER18 As String = "CustomPaper18", _
    CUSTOMPAPER19 As String = "CustomPaper19", _
    CUSTOMPAPER20 As String = "CustomPaper20"

    ''' <summary>
    ''' Every field starts as an empty string, so a freshly built instance can be compared by Equals
    ''' without a Nothing check and two fresh instances compare equal.
    ''' </summary>
    Private myIndex As String = ""
    Private mySizeCode As String = ""
    Private myPaperType As String = ""
    ''' <summary>
    ''' Count is stored as text and only parsed when GetByType of the owning list converts it to
    ''' Int64.
    ''' </summary>
    Private myCount As String = ""

    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal Value As String)
            Me.myIndex = Value
        End Set
    End Property

    Public Property SizeCode() As String
        Get
            Return Me.mySizeCode
        End Get
        Set(ByVal Value As String)
            Me.mySizeCode = Value
        End Set
    End Property

    Public Property PaperType() As String
        Get
            Return Me.myPaperType
        End Get
        Set(ByVal Value As String)
            Me.myPaperType = Value
        End Set
    End Property

    Public Property Count() As String
        Get
            Return Me.myCount
        End Get
        Set(ByVal Value As String)
            Me.myCount = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Strings are immutable, so assigning them to the new instance gives a copy that is
    ''' independent of this one.
    ''' </summary>
    Public Function Copy() As CBySizeCounterInfo
        Dim strCopy As New CBySizeCounterInfo
        With strCopy
            .Index = Me.Index
            .SizeCode = Me.SizeCode
            .PaperType = Me.PaperType
            .Count = Me.Count
        End With
        Return strCopy
    End Function

    ''' <summary>
    ''' Equal only when Index, SizeCode, PaperType and Count all match ordinally and
    ''' case-sensitively. objInfo must not be Nothing, since its properties are read without a
    ''' check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
        Dim info As CBySizeCounterInfo
        ' The cast is from the parameter's own type, so info is simply the same reference as
        ' objInfo.
        info = CType(objInfo, CBySizeCounterInfo)

        If Not (Me.Index.Equals(info.Index)) Then
            Return False
        End If
        If Not (Me.SizeCode.Equals(info.SizeCode)) Then
            Return False
        End If
        If Not (Me.PaperType.Equals(info.PaperType)) Then
            Return False
        End If
        If Not (Me.Count.Equals(info.Count)) Then
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
Namespace AdminInfo.Counter.Parameter
''' <summary>
''' Counter entry holding a Type name and its Count as text. It has the same shape, Copy and Equals
''' as the print, mode, scan/fax and total entries.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter.Parameter"))> _
Public Class CCopyCounterInfo
    ''' <summary>
    ''' Both fields start empty so Equals can call String.Equals on them without a Nothing check.
    ''' </summary>
    Private myType As String = ""
    Private myCount As String = ""

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal Value As String)
            Me.myType = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンタ
    ''' </summary>
    Public Property Count() As String
        Get
            Return Me.myCount
        End Get
        Set(ByVal Value As String)
            Me.myCount = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    Public Function Copy() As CCopyCounterInfo
        ' A new instance receiving both strings, so later changes to either object do not affect
        ' the other.
        Dim strCopy As New CCopyCounterInfo
        With strCopy
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return strCopy
    End Function

    ''' <summary>
    ''' 構成要素の比較を行う.
    ''' </summary>
    ''' <returns>True:一致  False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
        Dim info As CCopyCounterInfo
        ' The cast is from the parameter's own type and leaves info identical to objInfo, so a
        ' Nothing argument still fails when its Type is read.
        info = CType(objInfo, CCopyCounterInfo)
        ' 各プロパティの比較を行う
        If Not (Me.Type.Equals(info.Type)) Then
            Return False
        End If
        If Not (Me.Count.Equals(info.Count)) Then
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
Namespace AdminInfo.Counter.Parameter
''' <summary>
''' Typed collection of CModeCounterInfo with the same list members, Copy and Equals as the other
''' counter lists, but without a GetByType lookup.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter.Parameter"))> _
Public Class CModeCounterInfoList
    Inherits CollectionBase

    Public Sub New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
        Get
            Return CType(Me.List(index), CModeCounterInfo)
        End Get
        Set(ByVal Value As CModeCounterInfo)
            Me.List(index) = Value
        End Set
    End Property

    Public Overloads Function Add(ByVal value As CModeCounterInfo) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CModeCounterInfo)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
        Return Me.List.Contains(value)
    End Function

    Public Function Copy() As CModeCounterInfoList
        Dim strCopy As New CModeCounterInfoList
        For i As Integer = 0 To Me.Count - 1
            strCopy.Add(Item(i).Copy)
        Next
        Return strCopy
    End Function

    ''' <summary>
    ''' Positional comparison: same length and the same Type and Count pair at each index, with
    ''' Nothing giving False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If Not (objInfo.Count = Me.Count) Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If Not (objInfo.Item(i).Equals(Item(i))) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

''' <summary>
''' Mode counter entry holding a Type and a Count, both as text starting empty.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter.Parameter"))> _
Public Class CModeCounterInfo
    Private myType As String = ""
    Private myCount As String = ""

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal Value As String)
            Me.myType = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンタ
    ''' </summary>
    Public Property Count() As String
        Get
            Return Me.myCount
        End Get
        Set(ByVal Value As String)
            Me.myCount = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    Public Function Copy() As CModeCounterInfo
        Dim strCopy As New CModeCounterInfo
        With strCopy
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return strCopy
    End Function

    ''' <summary>
    ''' 構成要素の比較を行う.
    ''' </summary>
    ''' <returns>True:一致  False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
        Dim info As CModeCounterInfo
        info = CType(objInfo, CModeCounterInfo)
        ' 各プロパティの比較を行う
        If Not (Me.Type.Equals(info.Type)) Then
            Return False
        End If
        If Not (Me.Count.Equals(info.Count)) Then
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
Namespace AdminInfo.Counter.Parameter
''' <summary>
''' Element of CPrintCounterInfoList. Its Type is the text that GetByType compares with an
''' ETotalPrintCounterType member name.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter.Parameter"))> _
Public Class CPrintCounterInfo
    Private myType As String = ""
    Private myCount As String = ""

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal Value As String)
            Me.myType = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンタ
    ''' </summary>
    Public Property Count() As String
        Get
            Return Me.myCount
        End Get
        Set(ByVal Value As String)
            Me.myCount = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    Public Function Copy() As CPrintCounterInfo
        Dim strCopy As New CPrintCounterInfo
        With strCopy
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return strCopy
    End Function

    ''' <summary>
    ''' 構成要素の比較を行う.
    ''' </summary>
    ''' <returns>True:一致  False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
        Dim info As CPrintCounterInfo
        info = CType(objInfo, CPrintCounterInfo)
        ' 各プロパティの比較を行う
        If Not (Me.Type.Equals(info.Type)) Then
            Return False
        End If
        If Not (Me.Count.Equals(info.Count)) Then
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
Namespace AdminInfo.Counter.Parameter
''' <summary>
''' Element of CScanFaxCounterInfoList. Its Type is matched against ETotalScanFaxCounterType names
''' during lookup.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter.Parameter"))> _
Public Class CScanFaxCounterInfo

    Private myType As String = ""
    Private myCount As String = ""

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal Value As String)
            Me.myType = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンタ
    ''' </summary>
    Public Property Count() As String
        Get
            Return Me.myCount
        End Get
        Set(ByVal Value As String)
            Me.myCount = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    Public Function Copy() As CScanFaxCounterInfo
        Dim strCopy As New CScanFaxCounterInfo
        With strCopy
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return strCopy
    End Function

    ''' <summary>
    ''' 構成要素の比較を行う.
    ''' </summary>
    ''' <returns>True:一致  False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
        Dim info As CScanFaxCounterInfo
        info = CType(objInfo, CScanFaxCounterInfo)
        ' 各プロパティの比較を行う
        If Not (Me.Type.Equals(info.Type)) Then
            Return False
        End If
        If Not (Me.Count.Equals(info.Count)) Then
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
Namespace AdminInfo.Counter.Parameter
''' <summary>
''' Element of CTotalCounterInfoList. Its Type is matched against ETotalCounterType2 names during
''' lookup.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo.Counter.Parameter"))> _
Public Class CTotalCounterInfo
    Private myType As String = ""
    Private myCount As String = ""

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal Value As String)
            Me.myType = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンタ
    ''' </summary>
    Public Property Count() As String
        Get
            Return Me.myCount
        End Get
        Set(ByVal Value As String)
            Me.myCount = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    Public Function Copy() As CTotalCounterInfo
        Dim strCopy As New CTotalCounterInfo
        With strCopy
            .Type = Me.Type
            .Count = Me.Count
        End With
        Return strCopy
    End Function

    ''' <summary>
    ''' 構成要素の比較を行う.
    ''' </summary>
    ''' <returns>True:一致  False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
        Dim info As CTotalCounterInfo
        info = CType(objInfo, CTotalCounterInfo)
        ' 各プロパティの比較を行う
        If Not (Me.Type.Equals(info.Type)) Then
            Return False
        End If
        If Not (Me.Count.Equals(info.Count)) Then
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
Namespace AdminInfo

''' <summary>
''' Serializable record of certificate fields. Most are kept as strings, while the validity period
''' and public key information are nested objects whose Copy and Equals are called from here.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo"))> _
Public Class CTbsCertificateInf
    Private myVersion As String = ""
    Private mySerialNumber As String = ""
    Private mySignature As String = ""
    Private myIssuer As String = ""
    ''' <summary>
    ''' Created eagerly so Copy and Equals can call into Validity on a new instance. Setting the
    ''' property to Nothing would make those calls fail.
    ''' </summary>
    Private myValidity As New Certificate.CCertificateInfValidity
    Private mySubject As String = ""
    ''' <summary>
    ''' Likewise created up front, so SubjectPublicKeyInfo.Copy and Equals have an object to call on
    ''' a default instance.
    ''' </summary>
    Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
    Private mySignatureAlgorithm As String = ""
    Private mySignatureValue As String = ""
    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Public Property Version() As String
        Get
            Return Me.myVersion
        End Get
        Set(ByVal Value As String)
            Me.myVersion = Value
        End Set
    End Property

    Public Property SerialNumber() As String
        Get
            Return Me.mySerialNumber
        End Get
        Set(ByVal Value As String)
            Me.mySerialNumber = Value
        End Set
    End Property

    Public Property Signature() As String
        Get
            Return Me.mySignature
        End Get
        Set(ByVal Value As String)
            Me.mySignature = Value
        End Set
    End Property

    Public Property Issuer() As String
        Get
            Return Me.myIssuer
        End Get
        Set(ByVal Value As String)
            Me.myIssuer = Value
        End Set
    End Property

    Public Property Validity() As Certificate.CCertificateInfValidity
        Get
            Return Me.myValidity
        End Get
        Set(ByVal Value As Certificate.CCertificateInfValidity)
            Me.myValidity = Value
        End Set
    End Property

    Public Property Subject() As String
        Get
            Return Me.mySubject
        End Get
        Set(ByVal Value As String)
            Me.mySubject = Value
        End Set
    End Property

    Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
        Get
            Return Me.mySubjectPublicKeyInfo
        End Get
        Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
            Me.mySubjectPublicKeyInfo = Value
        End Set
    End Property

    Public Property SignatureAlgorithm() As String
        Get
            Return Me.mySignatureAlgorithm
        End Get
        Set(ByVal Value As String)
            Me.mySignatureAlgorithm = Value
        End Set
    End Property

    Public Property SignatureValue() As String
        Get
            Return Me.mySignatureValue
        End Get
        Set(ByVal Value As String)
            Me.mySignatureValue = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    Public Function Copy() As CTbsCertificateInf
        Dim strCopy As New CTbsCertificateInf
        With strCopy
            .Version = Version
            .SerialNumber = SerialNumber
            .Signature = Signature
            .Issuer = Issuer
            ' The nested objects are assigned the results of their own Copy calls, not the same
            ' references. The copy therefore does not share these two members with the source
            ' object.
            .Validity = Validity.Copy
            .Subject = Subject
            .SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy
            .SignatureAlgorithm = SignatureAlgorithm
            .SignatureValue = SignatureValue
        End With
        Return strCopy
    End Function

    ''' <summary>
    ''' 構成要素の比較を行う.
    ''' </summary>
    ''' <returns>True:一致  False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
        Dim info As CTbsCertificateInf
        info = CType(objInfo, CTbsCertificateInf)
        ' 各プロパティの比較を行う
        If Not (Version.Equals(info.Version)) Then
            Return False
        End If
        If Not (Me.SerialNumber.Equals(info.SerialNumber)) Then
            Return False
        End If
        If Not (Me.Signature.Equals(info.Signature)) Then
            Return False
        End If
        If Not (Me.Issuer.Equals(info.Issuer)) Then
            Return False
        End If
        ' The comparison of the two nested objects is left to their own Equals, so what counts as
        ' equal there depends on those types. The string fields before and after are compared
        ' ordinally.
        If Not (Me.Validity.Equals(info.Validity)) Then
            Return False
        End If
        If Not (Me.Subject.Equals(info.Subject)) Then
            Return False
        End If
        If Not (Me.SubjectPublicKeyInfo.Equals(info.SubjectPublicKeyInfo)) Then
            Return False
        End If
        If Not (Me.SignatureAlgorithm.Equals(info.SignatureAlgorithm)) Then
            Return False
        End If
        If Not (Me.SignatureValue.Equals(info.SignatureValue)) Then
            Return False
        End If
        Return True
    End Function
End Class


''' <summary>
''' Serializable wrapper pairing storage information with a hard disk list. Both are nested objects
''' whose Copy and Equals do the work.
''' </summary>
<Xml.Serialization.XmlType(Namespace:=("DataObjectV52.Device.AdminInfo"))> _
Public Class CStorageInf
    ''' <summary>
    ''' Both members are created up front so Copy and Equals work on a default instance. Assigning
    ''' Nothing through the setters would make those calls fail.
    ''' </summary>
    Private myStorage As New Storage.CStorage
    Private myHardDiskList As New Storage.CHardDiskList

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Public Property Storage() As Storage.CStorage
        Get
            Return Me.myStorage
        End Get
        Set(ByVal Value As Storage.CStorage)
            Me.myStorage = Value
        End Set
    End Property

    Public Property HardDiskList() As Storage.CHardDiskList
        Get
            Return Me.myHardDiskList
        End Get
        Set(ByVal Value As Storage.CHardDiskList)
            Me.myHardDiskList = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    Public Function Copy() As CStorageInf
        Dim strCopy As New CStorageInf
        With strCopy
            ' Each member is replaced by the result of its own Copy, so the new object holds
            ' different instances from the source.
            .Storage = Me.Storage.Copy
            .HardDiskList = Me.HardDiskList.Copy
        End With
        Return strCopy
    End Function

    ''' <summary>
    ''' 構成要素の比較を行う.
    ''' </summary>
    ''' <returns>True:一致  False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
        Dim info As CStorageInf
        info = CType(objInfo, CStorageInf)
        ' 各プロパティの比較を行う
        If Not (Me.Storage.Equals(info.Storage)) Then
            Return False
        End If
        If Not (Me.HardDiskList.Equals(info.HardDiskList)) Then
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
