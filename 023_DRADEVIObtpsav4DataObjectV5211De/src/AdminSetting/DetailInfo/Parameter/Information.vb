' Holds device detail parameters as string-valued objects: storage devices (HDD, memory, microSD
' and SSD), PDL entries, report names and paper trays. XmlSerializer maps them to and from XML
' through their public properties, their parameterless constructors and the XmlType, XmlElement
' and XmlIgnore attributes. Every class offers Copy, which builds a new instance field by field
' and calls Copy on nested objects and collection elements. Every class also offers a typed Equals
' that compares fields in declaration order and returns False at the first difference. The tray
' types nest: CInputUnit holds a CTrayCollection of CTray, and each CTray holds a
' CTrayUnitPaperSize and further nested objects, so Copy and Equals on an input unit walk down
' through every level.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>Hdd(V4_1_0 MF-PF)</summary>
    <XmlType(TypeName:="Hdd")> _
    Public Class CHdd

        ''' <summary>
        ''' Both strings start empty rather than Nothing, so Equals can call String.Equals on them
        ''' directly on a freshly constructed object; that holds only while callers keep assigning
        ''' real strings through the setters.
        ''' </summary>
        Private myInstalled As String = ""
        Private myCapacity As String = ""

        ''' <summary>HDD搭載有無</summary>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal value As String)
                Me.myInstalled = value
            End Set
        End Property

        ''' <summary>HDD容量</summary>
        Public Property Capacity() As String
            Get
                Return Me.myCapacity
            End Get
            Set(ByVal value As String)
                Me.myCapacity = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CHdd : 複製されたオブジェクト</returns>
        Public Function Copy() As CHdd
            ' Strings are immutable, so handing the same references to the new object still leaves
            ' the two independent: a later setter call on either one replaces its own field only.
            Dim thisObj As CHdd = New CHdd
            With thisObj
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CHdd) As Boolean
            ' String.Equals is ordinal and case-sensitive, so Installed values "True" and "true"
            ' count as different here even though IsInstalled reads both as True. Unlike the
            ' collection Equals methods below, there is no Nothing check on objInfo, so callers
            ' pass an instance.
            With objInfo
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Capacity.Equals(.Capacity) Then Return False
            End With
            Return True
        End Function

        ''' <summary>HDD搭載有無Bool型</summary>
        <XmlIgnore()> _
        Public Property IsInstalled() As Boolean
            Get
                ' Boolean.TryParse accepts "True" or "False" in any letter case, with surrounding
                ' white space. Any other text, including the initial empty string, fails the
                ' parse.
                Dim flag As Boolean = New Boolean
                ' On a failed parse the field itself is overwritten with "False", so merely
                ' reading IsInstalled can change Installed and what is later serialized. Example:
                ' Installed = "1" fails TryParse, Installed becomes "False", and the getter
                ' returns False.
                If Boolean.TryParse(Me.myInstalled, flag) = False Then
                    Me.myInstalled = Boolean.FalseString
                End If
                ' The parsed flag is not what is returned; the string field is converted to
                ' Boolean on return, which succeeds because the field now holds text that parses.
                Return Me.myInstalled
            End Get
            Set(ByVal value As Boolean)
                ' Storing a Boolean into the String field keeps its text form, "True" or "False",
                ' which is what Installed then returns and what the serializer writes, since this
                ' property itself is excluded by XmlIgnore.
                Me.myInstalled = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' InputUnit(MF)
    ''' </summary>
    <XmlType(TypeName:="Input")> _
    Public Class CInputUnit

        ''' <summary>
        ''' Starts as an empty collection so Copy and Equals can call into it on a freshly
        ''' constructed unit without a Nothing check.
        ''' </summary>
        Private myTrayList As CTrayCollection = New CTrayCollection
        ''' <summary>Tray List</summary>
        Public Property TrayList() As CTrayCollection
            Get
                Return Me.myTrayList
            End Get
            Set(ByVal value As CTrayCollection)
                Me.myTrayList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CInputUnit : 複製されたオブジェクト</returns>
        Public Function Copy() As CInputUnit
            Dim thisObj As CInputUnit = New CInputUnit
            With thisObj
                ' CTrayCollection.Copy creates a new list and copies every tray through
                ' CTray.Copy, so the new unit owns its own list and its own CTray objects rather
                ' than sharing them.
                .TrayList = Me.TrayList.Copy()
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CInputUnit) As Boolean
            With objInfo
                ' CTrayCollection.Equals checks the count first and then compares trays position
                ' by position, so a list holding the same trays in a different order is unequal.
                If Not Me.TrayList.Equals(.TrayList) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>Memory(V4_1_0 MF-PF)</summary>
    <XmlType(TypeName:="Memory")> _
    Public Class CMemory

        ''' <summary>
        ''' Same two strings as CHdd, but without a Boolean view, so Installed is kept, copied and
        ''' compared only as raw text.
        ''' </summary>
        Private myInstalled As String = ""
        Private myCapacity As String = ""

        ''' <summary>メモリ搭載有無</summary>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal value As String)
                Me.myInstalled = value
            End Set
        End Property

        ''' <summary>メモリ容量</summary>
        Public Property Capacity() As String
            Get
                Return Me.myCapacity
            End Get
            Set(ByVal value As String)
                Me.myCapacity = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CMemory : 複製されたオブジェクト</returns>
        Public Function Copy() As CMemory
            Dim thisObj As CMemory = New CMemory
            With thisObj
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CMemory) As Boolean
            With objInfo
                ' Installed is compared before Capacity; either mismatch ends the check with
                ' False, and both comparisons are exact ordinal string matches.
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Capacity.Equals(.Capacity) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>MircoSD(PF)</summary>
    <XmlType(TypeName:="MicroSd")> _
    Public Class CMircoSd

        ''' <summary>
        ''' The only state; starts empty, and IsInstalled below rewrites it to "False" whenever it
        ''' does not parse as a Boolean.
        ''' </summary>
        Private myInstalled As String = ""

        ''' <summary>MircoSD搭載有無</summary>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal value As String)
                Me.myInstalled = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CMircoSd : 複製されたオブジェクト</returns>
        Public Function Copy() As CMircoSd
            Dim thisObj As CMircoSd = New CMircoSd
            With thisObj
                .Installed = Me.Installed
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CMircoSd) As Boolean
            With objInfo
                ' Compares the raw text, so "False" and an empty Installed differ here although
                ' IsInstalled would treat both as False after normalising.
                If Not Me.Installed.Equals(.Installed) Then Return False
            End With
            Return True
        End Function

        ''' <summary>MircoSD搭載有無Bool型</summary>
        <XmlIgnore()> _
        Public Property IsInstalled() As Boolean
            Get
                Dim flg As Boolean = New Boolean
                ' Same normalising read as CHdd.IsInstalled: text that does not parse, including
                ' the initial empty string, is replaced in the field by "False" before the value
                ' is returned.
                If Boolean.TryParse(Me.myInstalled, flg) = False Then
                    Me.myInstalled = Boolean.FalseString
                End If
                Return Me.myInstalled
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as its text, "True" or "False", so Installed and the
                ' serialized value follow this assignment.
                Me.myInstalled = value
            End Set
        End Property

    End Class

    ''' <summary>PDL情報(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo

        ''' <summary>
        ''' All three strings start empty so Copy and Equals work on a new entry; no field is parsed
        ''' or validated anywhere in the class.
        ''' </summary>
        Private myPdlType As String = ""
        Private myVersion As String = ""
        Private myControllerInfo As String = ""

        ''' <summary>PDLRevision</summary>
        Public Property PdlType() As String
            Get
                Return Me.myPdlType
            End Get
            Set(ByVal value As String)
                Me.myPdlType = value
            End Set
        End Property

        ''' <summary>Version</summary>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As String)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>ControllerInfo</summary>
        Public Property ControllerInfo() As String
            Get
                Return Me.myControllerInfo
            End Get
            Set(ByVal value As String)
                Me.myControllerInfo = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CPdlInfo : 複製されたオブジェクト</returns>
        Public Function Copy() As CPdlInfo
            ' Three string assignments give an independent object, since strings cannot be changed
            ' in place.
            Dim thisObj As CPdlInfo = New CPdlInfo
            With thisObj
                .PdlType = Me.PdlType
                .Version = Me.Version
                .ControllerInfo = Me.ControllerInfo
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            With objInfo
                ' PdlType is checked first, then Version, then ControllerInfo, each as an exact
                ' case-sensitive match, returning False at the first mismatch.
                If Not Me.PdlType.Equals(.PdlType) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.ControllerInfo.Equals(.ControllerInfo) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>PDL情報コレクション(Common)</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits CollectionBase

        ''' <summary>indexerプロパティ</summary>
        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                ' CType converts the stored object back to CPdlInfo; the typed Add and Insert
                ' below only accept CPdlInfo, so the cast matches what was put in. An index
                ' outside 0 to Count - 1 raises an out-of-range exception from the underlying
                ' list.
                Return CType(List.Item(index), CPdlInfo)
            End Get
            Set(ByVal value As CPdlInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素を末尾に追加するメソッド
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス番号</returns>
        Public Function Add(ByVal value As CPdlInfo) As Integer
            ' Returns the zero-based position of the new element, which equals Count before the
            ' call. XmlSerializer also relies on this typed Add together with the Integer indexer
            ' when it reads and writes the collection.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 要素を検索するメソッド
        ''' </summary>
        ''' <param name="value">検索する値</param>
        ''' <returns>見つかったインデックス番号</returns>
        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            ' The list compares with Object.Equals, which the typed Equals(CPdlInfo) overload does
            ' not override, so only the very same instance is found; a separate object with
            ' identical field values yields -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素を挿入するメソッド
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            ' Valid positions run from 0 to Count; inserting at Count appends, and later elements
            ' shift up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除するメソッド
        ''' </summary>
        ''' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CPdlInfo)
            ' Matching is by instance identity, as in IndexOf, and only the first occurrence of
            ' that instance is taken out.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 要素が含まれるかどうかを判断するメソッド
        ''' </summary>
        ''' <param name="value">判断する値</param>
        ''' <returns>含まれているかどうか(True：含まれている)</returns>
        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            ' Like IndexOf, this answers whether this exact instance is present, not whether an
            ' entry with equal values exists.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CPdlInfoCollection : 複製されたオブジェクト</returns>
        Public Function Copy() As CPdlInfoCollection
            ' Each element goes through CPdlInfo.Copy before being added, so the two collections
            ' share no entries; for an empty collection the loop runs from 0 to -1 and an empty
            ' copy comes back.
            Dim thisObj As CPdlInfoCollection = New CPdlInfoCollection()
            For i As Integer = 0 To Me.Count - 1
                thisObj.Add(Me.Item(i).Copy())
            Next
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            ' A Nothing argument and a count mismatch both give False before any element is
            ' touched. The remaining elements are compared by position with CPdlInfo.Equals; for
            ' example, [A, B] against [B, A] fails at index 0.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class

    ''' <summary>PrintReport</summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits CollectionBase

        ''' <summary>indexerプロパティ</summary>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' Stored elements come back through CStr, so the indexer always hands out strings
                ' to callers and to XmlSerializer.
                Return CStr(List.Item(index))
            End Get
            Set(ByVal value As String)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素を末尾に追加するメソッド
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス番号</returns>
        Public Function Add(ByVal value As String) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 要素を検索するメソッド
        ''' </summary>
        ''' <param name="value">検索する値</param>
        ''' <returns>見つかったインデックス番号</returns>
        Public Function IndexOf(ByVal value As String) As Integer
            ' String overrides Object.Equals, so IndexOf, Contains and Remove here match any equal
            ' string by value, unlike the object collections in this file, which match by
            ' instance.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素を挿入するメソッド
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除するメソッド
        ''' </summary>
        ''' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 要素が含まれるかどうかを判断するメソッド
        ''' </summary>
        ''' <param name="value">判断する値</param>
        ''' <returns>含まれているかどうか(True：含まれている)</returns>
        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CReportPrintCollection : 複製されたオブジェクト</returns>
        Public Function Copy() As CReportPrintCollection
            Dim thisObj As CReportPrintCollection = New CReportPrintCollection()
            For i As Integer = 0 To Me.Count - 1
                ' The strings are added as they are; being immutable, they need no per-element
                ' copy.
                thisObj.Add(Me.Item(i))
            Next
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' Per-position ordinal comparison: lists ["A", "b"] and ["A", "B"] differ at index
                ' 1, and equal contents in another order also count as different.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class

    ''' <summary>Ssd(V4_1_0 MF-PF)</summary>
    <XmlType(TypeName:="Ssd")> _
    Public Class CSsd

        ''' <summary>
        ''' Serialized under the element name Type, set by the XmlElement attribute on SsdType,
        ''' rather than under the property name.
        ''' </summary>
        Private m_SsdType As String = ""

        ''' <summary>SSD種類</summary>
        <XmlElement(ElementName:="Type")> _
        Public Property SsdType() As String
            Get
                Return Me.m_SsdType
            End Get
            Set(ByVal value As String)
                Me.m_SsdType = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CSsd : 複製されたオブジェクト</returns>
        Public Function Copy() As CSsd
            Dim thisObj As CSsd = New CSsd
            With thisObj
                .SsdType = Me.SsdType
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CSsd) As Boolean
            With objInfo
                ' Compares the raw text; GetSsdType is not used, so "2G" and "4G" differ here
                ' although both map to SsdNothing.
                If Not Me.SsdType.Equals(.SsdType) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 取得SsdType
        ''' </summary>
        ''' <returns>SsdType(Enum)</returns>
        Public Function GetSsdType() As SsdTypeEnum
            ' SsdNothing is set up front, so any text other than the two literals checked below
            ' falls through to it.
            Dim ret As SsdTypeEnum = SsdTypeEnum.SsdNothing
            ' Nothing and empty text are handled before the literal comparisons, so neither ever
            ' reaches them.
            If Me.m_SsdType Is Nothing OrElse m_SsdType.Length = 0 Then
                ret = SsdTypeEnum.SsdNothing
            Else
                ' Calling Equals on the literal keeps the comparison valid for any field value.
                ' The match is exact and case-sensitive: "512M" gives Ssd512M, "1G" gives Ssd1G,
                ' while "1g" or " 1G" give SsdNothing.
                If "512M".Equals(Me.m_SsdType) Then
                    ret = SsdTypeEnum.Ssd512M
                ElseIf "1G".Equals(Me.m_SsdType) Then
                    ret = SsdTypeEnum.Ssd1G
                End If
            End If
            ' In the enum, SsdNothing has the value 2 and Ssd512M the value 0, so a SsdTypeEnum
            ' variable that is never assigned reads as Ssd512M; this method is the place where
            ' empty or unknown text becomes SsdNothing.
            Return ret
        End Function

        ''' <summary>SsdType</summary>
        Public Enum SsdTypeEnum
            ''' <summary>Ssd512M</summary>
            Ssd512M = 0
            ''' <summary>Ssd1G</summary>
            Ssd1G = 1
            ''' <summary>SsdNothing</summary>
            SsdNothing = 2
        End Enum
    End Class

    ''' <summary>Tray(MF)</summary>
    <XmlType(TypeName:="Tray")> _
    Public Class CTray

        ''' <summary>
        ''' String fields start empty and the three nested objects start as new instances, so a
        ''' freshly constructed tray can be copied and compared at once.
        ''' </summary>
        Private myTrayID As String = ""
        Private myType As String = ""
        Private myName As String = ""
        Private myPaperSize As CTrayUnitPaperSize = New CTrayUnitPaperSize
        Private myWide As String = ""
        Private myMediaType As String = ""
        Private myCurrentLevel As CCommonPaperCurrentLevel = New CCommonPaperCurrentLevel
        Private myCustomPaperData As CCustomPaperData = New CCustomPaperData

        ''' <summary>TrayType 固定トレイ</summary>
        Public Const TrayType_FixedTray As String = "FixedTray"
        ''' <summary>TrayType 多目的トレイ</summary>
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        ''' <summary>TrayType 大容量トレイ</summary>
        Public Const TrayType_Lct As String = "Lct"
        ''' <summary>TrayType 手差しトレイ</summary>
        Public Const TrayType_MultiManual As String = "MultiManual"

        ''' <summary>TrayID</summary>
        Public Property TrayID() As String
            Get
                Return Me.myTrayID
            End Get
            Set(ByVal value As String)
                Me.myTrayID = value
            End Set
        End Property

        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                ' Type is stored exactly as given; nothing in this class checks it against the
                ' TrayType_ constants declared above.
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>PaperSize</summary>
        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return Me.myPaperSize
            End Get
            Set(ByVal value As CTrayUnitPaperSize)
                Me.myPaperSize = value
            End Set
        End Property

        ''' <summary>Wide</summary>
        Public Property Wide() As String
            Get
                Return Me.myWide
            End Get
            Set(ByVal value As String)
                Me.myWide = value
            End Set
        End Property

        ''' <summary>MediaType</summary>
        Public Property MediaType() As String
            Get
                Return Me.myMediaType
            End Get
            Set(ByVal value As String)
                Me.myMediaType = value
            End Set
        End Property

        ''' <summary>CurrentLevel</summary>
        Public Property CurrentLevel() As CCommonPaperCurrentLevel
            Get
                Return Me.myCurrentLevel
            End Get
            Set(ByVal value As CCommonPaperCurrentLevel)
                Me.myCurrentLevel = value
            End Set
        End Property

        ''' <summary>User Defined Size Paper Information</summary>
        Public Property CustomPaperData() As DataObjectV5211.Device.AdminSetting.DetailInfo.Parameter.CCustomPaperData
            Get
                Return Me.myCustomPaperData
            End Get
            Set(ByVal Value As DataObjectV5211.Device.AdminSetting.DetailInfo.Parameter.CCustomPaperData)
                Me.myCustomPaperData = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CTray : 複製されたオブジェクト</returns>
        Public Function Copy() As CTray
            ' Strings are assigned directly. PaperSize, CurrentLevel and CustomPaperData receive
            ' what their own Copy methods return instead of this tray's references, so all three
            ' must be non-Nothing when Copy runs.
            Dim thisObj As CTray = New CTray
            With thisObj
                .TrayID = Me.TrayID
                .Type = Me.Type
                .Name = Me.Name
                .PaperSize = Me.PaperSize.Copy()
                .Wide = Me.Wide
                .MediaType = Me.MediaType
                .CurrentLevel = Me.CurrentLevel.Copy()
                .CustomPaperData = Me.CustomPaperData.Copy()
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CTray) As Boolean
            With objInfo
                ' Checks run in declaration order and stop at the first difference. The three
                ' nested comparisons use each nested type's own Equals, which for PaperSize goes
                ' on to compare SizeCode, Dimension and FeedDirection.
                If Not Me.TrayID.Equals(.TrayID) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.PaperSize.Equals(.PaperSize) Then Return False
                If Not Me.Wide.Equals(.Wide) Then Return False
                If Not Me.MediaType.Equals(.MediaType) Then Return False
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then Return False
                If Not Me.CustomPaperData.Equals(.CustomPaperData) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>Tray Information List(MF)</summary>
    <XmlType(TypeName:="TrayList")> _
    Public Class CTrayCollection
        Inherits CollectionBase

        ''' <summary>indexerプロパティ</summary>
        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                ' CType converts the stored object back to CTray; the indexer and the typed Add
                ' and Insert keep the list to CTray values.
                Return CType(List.Item(index), CTray)
            End Get
            Set(ByVal value As CTray)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素を末尾に追加するメソッド
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス番号</returns>
        Public Function Add(ByVal value As CTray) As Integer
            ' Returns the zero-based position of the new tray. Together with the indexer, this is
            ' the member XmlSerializer uses to rebuild a TrayList from XML.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 要素を検索するメソッド
        ''' </summary>
        ''' <param name="value">検索する値</param>
        ''' <returns>見つかったインデックス番号</returns>
        Public Function IndexOf(ByVal value As CTray) As Integer
            ' Lookup is by instance through Object.Equals, not through CTray.Equals, so a copied
            ' tray with the same values is not found and the call returns -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素を挿入するメソッド
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除するメソッド
        ''' </summary>
        ''' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CTray)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 要素が含まれるかどうかを判断するメソッド
        ''' </summary>
        ''' <param name="value">判断する値</param>
        ''' <returns>含まれているかどうか(True：含まれている)</returns>
        Public Function Contains(ByVal value As CTray) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CTrayCollection : 複製されたオブジェクト</returns>
        Public Function Copy() As CTrayCollection
            Dim thisObj As CTrayCollection = New CTrayCollection()
            For i As Integer = 0 To Me.Count - 1
                ' Every tray is copied with CTray.Copy, which also copies its nested paper-size
                ' and level objects, so the new list can be edited without touching this one.
                thisObj.Add(Me.Item(i).Copy())
            Next
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            ' Trays are compared by position after the Nothing and count checks. For example, two
            ' lists of two trays whose first TrayIDs differ return False at index 0 without
            ' looking at index 1.
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class

    ''' <summary>PaperSize(MF)</summary>
    <XmlType(TypeName:="PaperSize")> _
    Public Class CTrayUnitPaperSize

        ''' <summary>
        ''' The size code and feed direction start empty, and Dimension starts as a new instance so
        ''' Copy and Equals can call into it.
        ''' </summary>
        Private mySizeCode As String = ""
        Private myDimension As CCommonDimension = New CCommonDimension
        Private myFeedDirection As String = ""

        ''' <summary>SizeCode</summary>
        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal value As String)
                Me.mySizeCode = value
            End Set
        End Property

        ''' <summary>Dimension</summary>
        Public Property Dimension() As CCommonDimension
            Get
                Return Me.myDimension
            End Get
            Set(ByVal value As CCommonDimension)
                Me.myDimension = value
            End Set
        End Property

        ''' <summary>FeedDirection</summary>
        Public Property FeedDirection() As String
            Get
                Return Me.myFeedDirection
            End Get
            Set(ByVal value As String)
                Me.myFeedDirection = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CTrayUnitPaperSize : 複製されたオブジェクト</returns>
        Public Function Copy() As CTrayUnitPaperSize
            Dim thisObj As CTrayUnitPaperSize = New CTrayUnitPaperSize
            With thisObj
                .SizeCode = Me.SizeCode
                ' Dimension is replaced by the result of its own Copy; the two strings are
                ' assigned directly.
                .Dimension = Me.Dimension.Copy()
                .FeedDirection = Me.FeedDirection
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
            With objInfo
                ' SizeCode, Dimension and FeedDirection are checked in that order, and the first
                ' mismatch returns False.
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.Dimension.Equals(.Dimension) Then Return False
                If Not Me.FeedDirection.Equals(.FeedDirection) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
