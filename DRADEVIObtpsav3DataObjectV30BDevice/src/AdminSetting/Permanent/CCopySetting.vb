' Holds a device's permanent copy settings as an XML-serializable record of twelve free-form
' strings and one nested AMS selection object, each behind a plain property with a private backing
' field. Every field starts non-Nothing ("" or a new CAmsSelect). Copy and Equals depend on that,
' because both call members on every property without a null check. Copy builds a new instance
' member by member. Equals walks the same members in the same order and returns False at the first
' difference. When a property is added, it has to be added to both methods.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

' V4機種のAdminSetting Permanentをあつかうクラス
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer writes the public read/write properties below under this XML namespace. The
    ''' private fields are not serialized themselves, so a value only round-trips when it has a
    ''' public property with both Get and Set.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CCopySetting
        ''' <summary>
        ''' Starts as "" rather than Nothing, so a freshly constructed instance can go straight into
        ''' Copy or Equals. The same holds for every string field in this class. Assigning Nothing
        ''' through a setter makes Equals throw when this side is Nothing.
        ''' </summary>
        Private myAutoSort As String = ""

        ''' <summary>
        ''' オートソートを保持するプロパティ
        ''' </summary>
        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal Value As String)
                myAutoSort = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー倍率を保持するプロパティ
        ''' </summary>
        Private myMagnification As String = ""
        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal Value As String)
                myMagnification = Value
            End Set
        End Property
        ''' <summary>
        ''' A6原稿時の出力を保持するプロパティ
        ''' </summary>
        Private myA6WithPaostCard As String = ""
        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal Value As String)
                myA6WithPaostCard = Value
            End Set
        End Property
        ''' <summary>
        ''' 小サイズコピーを保持するプロパティ
        ''' </summary>
        Private mySmallSizeCopy As String = ""
        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal Value As String)
                mySmallSizeCopy = Value
            End Set
        End Property

        ''' <summary>
        ''' 自動ブックレットを保持するプロパティ
        ''' </summary>
        Private myAutoBooklet As String = ""
        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal Value As String)
                myAutoBooklet = Value
            End Set
        End Property

        ''' <summary>
        ''' インターシートトレイを保持するプロパティ
        ''' </summary>
        Private myInterSheetTray As String = ""
        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal Value As String)
                myInterSheetTray = Value
            End Set
        End Property
        ''' <summary>
        ''' 白紙挿入トレイ優先設定を保持するプロパティ
        ''' </summary>
        Private myPriorityBrankSheetTray As String = ""
        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal Value As String)
                myPriorityBrankSheetTray = Value
            End Set
        End Property
        ''' <summary>
        ''' AMS設定を保持するプロパティ
        ''' </summary>
        Private myAmsSelect As Parameter.CAmsSelect = New Parameter.CAmsSelect()
        ''' <summary>
        ''' The backing field is created with New, so AmsSelect is non-Nothing by default. Assigning
        ''' Nothing later makes the AmsSelect steps of Copy and Equals throw NullReferenceException.
        ''' </summary>
        Public Property AmsSelect() As Parameter.CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal Value As Parameter.CAmsSelect)
                myAmsSelect = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー強制排紙トレイを保持するプロパティ
        ''' </summary>
        Private myForceTraySelect As String = ""
        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal Value As String)
                myForceTraySelect = Value
            End Set
        End Property
        ''' <summary>
        ''' 自動反転コピーを保持するプロパティ
        ''' </summary>
        Private myReversePaper As String = ""
        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal Value As String)
                myReversePaper = Value
            End Set
        End Property
        ''' <summary>
        ''' 原稿台面コピーを保持するプロパティ
        ''' </summary>
        Private myPlatenCopyDirection As String = ""
        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal Value As String)
                myPlatenCopyDirection = Value
            End Set
        End Property
        ''' <summary>
        ''' 1の位の印刷時を保持するプロパティ
        ''' </summary>
        Private myValidDigitShiftValue As String = ""
        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal Value As String)
                myValidDigitShiftValue = Value
            End Set
        End Property
        ''' <summary>
        ''' 三つ折り印刷面を保持するプロパティ
        ''' </summary>
        Private myThreeFoldingSide As String = ""
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal Value As String)
                myThreeFoldingSide = Value
            End Set
        End Property
        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CCopySetting</returns>
        Public Function Copy() As CCopySetting
            ' A new instance starts with all defaults, and every member is then overwritten below.
            ' Any member left out here would keep "" or a fresh object in the copy, and the copy
            ' would then differ from an original that had that member set.
            Dim v As CCopySetting = New CCopySetting()
            With v
                ' Strings are assigned as-is. .NET strings are immutable, so sharing one string
                ' instance between original and copy cannot let a later change to one appear in
                ' the other.
                .AutoSort = AutoSort
                .Magnification = Magnification
                .A6WithPaostCard = A6WithPaostCard
                .SmallSizeCopy = SmallSizeCopy
                .AutoBooklet = AutoBooklet
                .InterSheetTray = InterSheetTray
                .PriorityBrankSheetTray = PriorityBrankSheetTray
                ' The only reference-type member goes through its own Copy instead of being
                ' assigned. The new object therefore holds whatever CAmsSelect.Copy returns, not
                ' this instance's field.
                .AmsSelect = AmsSelect.Copy()
                .ForceTraySelect = ForceTraySelect
                .ReversePaper = ReversePaper
                .PlatenCopyDirection = PlatenCopyDirection
                .ValidDigitShiftValue = ValidDigitShiftValue
                .ThreeFoldingSide = ThreeFoldingSide
            End With
            Return v
        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean
            ' objInfo must not be Nothing, because the first check reads .AutoSort from it. This
            ' method takes a CCopySetting and does not override Object.Equals. Code that calls
            ' Equals through an Object-typed reference gets the inherited reference comparison
            ' instead of this one.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "Off" and "off" count as
                ' different. The method returns at the first mismatch, so later members are not
                ' examined.
                If Not (Me.AutoSort.Equals(.AutoSort)) Then Return False
                If Not (Me.Magnification.Equals(.Magnification)) Then Return False
                If Not (Me.A6WithPaostCard.Equals(.A6WithPaostCard)) Then Return False
                If Not (Me.SmallSizeCopy.Equals(.SmallSizeCopy)) Then Return False
                If Not (Me.AutoBooklet.Equals(.AutoBooklet)) Then Return False
                If Not (Me.InterSheetTray.Equals(.InterSheetTray)) Then Return False
                If Not (Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray)) Then Return False
                ' What counts as equal for the nested AMS setting is decided entirely by
                ' CAmsSelect's own Equals.
                If Not (Me.AmsSelect.Equals(.AmsSelect)) Then Return False
                If Not (Me.ForceTraySelect.Equals(.ForceTraySelect)) Then Return False
                If Not (Me.ReversePaper.Equals(.ReversePaper)) Then Return False
                If Not (Me.PlatenCopyDirection.Equals(.PlatenCopyDirection)) Then Return False
                If Not (Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue)) Then Return False
                If Not (Me.ThreeFoldingSide.Equals(.ThreeFoldingSide)) Then Return False
            End With
            ' Reached only when all thirteen members matched.
            Return True
        End Function
    End Class
End Namespace
