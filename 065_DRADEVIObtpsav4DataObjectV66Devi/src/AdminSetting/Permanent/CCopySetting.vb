' Holds copy defaults as a flat set of option strings plus one nested Parameter.CAmsSelect. Values
' are not interpreted here; the class only stores, duplicates and compares them. The constructor
' sets every member, Copy builds a new instance field by field, and Equals compares field by
' field. All three follow the same field order, which makes it easy to see when a new field has
' been added to one of them but not the others.
Namespace AdminSetting.Permanent


    ''' <summary>
    ''' コピーパラメータ
    ''' </summary>
    Public Class CCopySetting

        '== Properties ====================================================
        ''' <summary>オートソート</summary>
        Private myAutoSort As String
        ''' <summary>拡大率</summary>
        Private myMagnification As String
        ''' <summary>A6ハガキ、ポストカード1枚複写</summary>
        Private myA6WithPaostCard As String
        ''' <summary>コピーをスモールサイズに</summary>
        Private mySmallSizeCopy As String
        ''' <summary>オートブックレット</summary>
        Private myAutoBooklet As String
        ''' <summary>中間紙トレイ指定</summary>
        Private myInterSheetTray As String
        ''' <summary>優先給紙するばら目紙トレイ</summary>
        Private myPriorityBrankSheetTray As String
        ''' <summary>自動紙選択(AMS)</summary>
        Private myAmsSelect As Parameter.CAmsSelect
        ''' <summary>トレイ指定で強制適用</summary>
        Private myForceTraySelect As String
        ''' <summary>反転コピー</summary>
        Private myReversePaper As String
        ''' <summary>原稿台複写方向</summary>
        Private myPlatenCopyDirection As String
        ''' <summary>
        ''' v1.5.0.3追加:コピー数を判別する
        ''' </summary>
        Private myValidDigitShiftValue As String
        ''' <summary><para>v4.0.0.0
        ''' 3つ折り（巻）を設定して保存できるようにする。</para>
        ''' </summary>
        Private myThreeFoldingSide As String

        '== Accessor ====================================================
        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal Value As String)
                myAutoSort = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text with no parsing or range check in this class, so values are stored and
        ''' compared exactly as written: "100" and "100.0" are different values.
        ''' </summary>
        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal Value As String)
                myMagnification = Value
            End Set
        End Property
        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                myA6WithPaostCard = Value
            End Set
        End Property
        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                mySmallSizeCopy = Value
            End Set
        End Property
        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal Value As String)
                myAutoBooklet = Value
            End Set
        End Property
        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal Value As String)
                myInterSheetTray = Value
            End Set
        End Property
        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                myPriorityBrankSheetTray = Value
            End Set
        End Property
        Public Property AmsSelect() As Parameter.CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal Value As Parameter.CAmsSelect)
                myAmsSelect = Value
            End Set
        End Property
        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal Value As String)
                myForceTraySelect = Value
            End Set
        End Property
        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal Value As String)
                myReversePaper = Value
            End Set
        End Property
        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                myPlatenCopyDirection = Value
            End Set
        End Property
        ''' <summary>
        ''' Like every option here it is a String compared ordinally, so leading zeros or spaces
        ''' make values differ: "1" and "01" are unequal.
        ''' </summary>
        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                myValidDigitShiftValue = value
            End Set
        End Property
        ''' <summary>
        ''' v4.0.0.0 汎用コネクタの仕様による追加。
        ''' </summary>
        Public Property ThreeFoldingSide() As String
            Get
                ' Starts empty like the other strings and is handled in both Copy and Equals, so
                ' copied and compared settings include it.
                Return myThreeFoldingSide
            End Get
            Set(ByVal value As String)
                myThreeFoldingSide = value
            End Set
        End Property

        '== Constructor ===================================================
        Public Sub New()
            ' Every string starts as "" and AmsSelect as a new object, so a fresh instance can go
            ' through Copy and Equals without a Nothing member. Two fresh instances differ only in
            ' AmsSelect, so whether they compare equal rests on CAmsSelect.Equals.
            myAutoSort = ""
            myMagnification = ""
            myA6WithPaostCard = ""
            mySmallSizeCopy = ""
            myAutoBooklet = ""
            myInterSheetTray = ""
            myPriorityBrankSheetTray = ""
            myAmsSelect = New Parameter.CAmsSelect
            myForceTraySelect = ""
            myReversePaper = ""
            myPlatenCopyDirection = ""
            myValidDigitShiftValue = ""
            myThreeFoldingSide = ""
        End Sub

        '== Public Methods ================================================
        Public Function Copy() As CCopySetting
            ' The twelve strings are assigned directly, which is enough because strings are
            ' immutable. AmsSelect, the only nested object, is taken from its own Copy. A field
            ' added to the class is dropped by Copy unless a line is added here.
            Dim ret As New CCopySetting
            With ret
                .AutoSort = AutoSort
                .Magnification = Magnification
                .A6WithPaostCard = A6WithPaostCard
                .SmallSizeCopy = SmallSizeCopy
                .AutoBooklet = AutoBooklet
                .InterSheetTray = InterSheetTray
                .PriorityBrankSheetTray = PriorityBrankSheetTray
                ' Called on this instance's AmsSelect, so it must not be Nothing when Copy runs;
                ' the constructor creates one.
                .AmsSelect = AmsSelect.Copy
                .ForceTraySelect = ForceTraySelect
                .ReversePaper = ReversePaper
                .PlatenCopyDirection = PlatenCopyDirection
                .ValidDigitShiftValue = ValidDigitShiftValue
                .ThreeFoldingSide = ThreeFoldingSide
            End With
            Return ret
        End Function

        ''' <summary>
        ''' An overload for the concrete type, not an override of Object.Equals, so a call through
        ''' an Object reference does not reach it. It checks all thirteen values in field order and
        ''' returns False at the first mismatch, comparing strings ordinally and case-sensitively.
        ''' objInfo and this instance's strings must be non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
            With objInfo
                If Not Me.AutoSort.Equals(.AutoSort) Then Return False
                If Not Me.Magnification.Equals(.Magnification) Then Return False
                If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) Then Return False
                If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) Then Return False
                If Not Me.AutoBooklet.Equals(.AutoBooklet) Then Return False
                If Not Me.InterSheetTray.Equals(.InterSheetTray) Then Return False
                If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then Return False
                ' Delegates to CAmsSelect.Equals, so that type defines when two nested selections
                ' count as equal.
                If Not Me.AmsSelect.Equals(.AmsSelect) Then Return False
                If Not Me.ForceTraySelect.Equals(.ForceTraySelect) Then Return False
                If Not Me.ReversePaper.Equals(.ReversePaper) Then Return False
                If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) Then Return False
                If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then Return False
                If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) Then Return False

            End With
            Return True
        End Function

    End Class

End Namespace
