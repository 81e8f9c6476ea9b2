' Defines XML-serializable setting objects for text printing (stamp, watermark and related
' blocks), timer, vertical offset, zoom, transmit mode, staple and similar options, all in one XML
' type namespace. Most values are held as strings. Several classes add XmlIgnore Boolean views
' that convert those strings in both directions, so only the string form reaches the XML. The
' classes share one pattern: the constructor fills every field so none starts as Nothing, Copy
' builds a new instance and copies each field (calling Copy on nested objects for a deep copy),
' and an overloaded Equals compares fields in a fixed order and stops at the first difference.
' CTextPrintInfo groups eight child objects and forwards Copy, Equals and a partial SetDefault to
' them.
Imports System.Xml.Serialization

Namespace Address.Parameter

    '<断片>
    '----------------------------------------
    ' CTextPrintInfo
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CTextPrintInfo
        ''' <summary>
        ''' Each child field is created in the constructor. Copy, Equals and SetDefault call into
        ''' these children without null checks, so assigning Nothing through a property makes those
        ''' calls throw.
        ''' </summary>
        Dim myStamp As CStamp
        Dim myNumbering As CNumbering
        Dim myDateStamp As CDateStamp
        Dim myPageStamp As CPageStamp
        Dim myWatermark As CWatermark
        Dim myTintBlockWatermark As CTintBlockWatermark
        Dim myOverlay As COverlay
        Dim myHeaderFooterStamp As CHeaderFooterStamp


        '* cStamp
        Public Property Stamp() As CStamp
            Get
                Return myStamp
            End Get
            Set(ByVal Value As CStamp)
                myStamp = Value
            End Set
        End Property
        '* cNumbering
        Public Property Numbering() As CNumbering
            Get
                Return myNumbering
            End Get
            Set(ByVal Value As CNumbering)
                myNumbering = Value
            End Set
        End Property
        '* cDateStamp
        Public Property DateStamp() As CDateStamp
            Get
                Return myDateStamp
            End Get
            Set(ByVal Value As CDateStamp)
                myDateStamp = Value
            End Set
        End Property
        '* cPageStamp
        Public Property PageStamp() As CPageStamp
            Get
                Return myPageStamp
            End Get
            Set(ByVal Value As CPageStamp)
                myPageStamp = Value
            End Set
        End Property
        '* cWatermark
        Public Property Watermark() As CWatermark
            Get
                Return myWatermark
            End Get
            Set(ByVal Value As CWatermark)
                myWatermark = Value
            End Set
        End Property
        '* cTintBlockWatermark
        Public Property TintBlockWatermark() As CTintBlockWatermark
            Get
                Return myTintBlockWatermark
            End Get
            Set(ByVal Value As CTintBlockWatermark)
                myTintBlockWatermark = Value
            End Set
        End Property
        '* cOverlay
        Public Property Overlay() As COverlay
            Get
                Return myOverlay
            End Get
            Set(ByVal Value As COverlay)
                myOverlay = Value
            End Set
        End Property
        '* cHeaderFooterStamp
        Public Property HeaderFooterStamp() As CHeaderFooterStamp
            Get
                Return myHeaderFooterStamp
            End Get
            Set(ByVal Value As CHeaderFooterStamp)
                myHeaderFooterStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' Creates all eight children up front so a fresh instance can be copied or compared at
        ''' once.
        ''' </summary>
        Sub New()
            myStamp = New CStamp
            myNumbering = New CNumbering
            myDateStamp = New CDateStamp
            myPageStamp = New CPageStamp
            myWatermark = New CWatermark
            myTintBlockWatermark = New CTintBlockWatermark
            myOverlay = New COverlay
            myHeaderFooterStamp = New CHeaderFooterStamp
        End Sub

        ''' <summary>
        ''' Deep copy: the new instance's constructor makes fresh children, which are then replaced
        ''' by Copy results of this instance's children. The copy therefore shares no child object
        ''' with the source, and the constructor-made children are discarded.
        ''' </summary>
        Public Function Copy() As CTextPrintInfo
            Dim dObj As New CTextPrintInfo
            With dObj
                .Stamp = Stamp.Copy
                .Numbering = Numbering.Copy
                .DateStamp = DateStamp.Copy
                .PageStamp = PageStamp.Copy
                .Watermark = Watermark.Copy
                .TintBlockWatermark = TintBlockWatermark.Copy
                .Overlay = Overlay.Copy
                .HeaderFooterStamp = HeaderFooterStamp.Copy
            End With
            Copy = dObj
        End Function
        ''' <summary>
        ''' Overloads only adds a typed overload and does not override Object.Equals or GetHashCode,
        ''' so a call through an Object-typed reference still uses reference equality. Children are
        ''' compared in declaration order and the first mismatch returns False. objInfo must not be
        ''' Nothing, because each branch reads its members.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTextPrintInfo) As Boolean
            With objInfo
                If Not Stamp.Equals(.Stamp) Then
                    Return False
                ElseIf Not Numbering.Equals(.Numbering) Then
                    Return False
                ElseIf Not DateStamp.Equals(.DateStamp) Then
                    Return False
                ElseIf Not PageStamp.Equals(.PageStamp) Then
                    Return False
                ElseIf Not Watermark.Equals(.Watermark) Then
                    Return False
                ElseIf Not TintBlockWatermark.Equals(.TintBlockWatermark) Then
                    Return False
                ElseIf Not Overlay.Equals(.Overlay) Then
                    Return False
                ElseIf Not HeaderFooterStamp.Equals(.HeaderFooterStamp) Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        ''' <summary>
        ''' 初期化 (DateStamp, PageStamp, Stamp, HeaderFooterStamp)
        ''' </summary>
        Public Sub SetDefault()
            ' Only four of the eight children are reset; Numbering, Watermark, TintBlockWatermark
            ' and Overlay keep their current values. The existing child objects are kept and their
            ' own SetDefault is called, rather than being replaced with new ones.
            myDateStamp.SetDefault()
            myPageStamp.SetDefault()
            myStamp.SetDefault()
            myHeaderFooterStamp.SetDefault()
        End Sub
    End Class

    '----------------------------------------
    ' CStamp
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CStamp
        ''' <summary>
        ''' Although declared String, this field receives the Boolean False from the constructor and
        ''' SetDefault, which VB turns into the text "False". A fresh stamp therefore holds and
        ''' serializes Enable as "False", not "0".
        ''' </summary>
        Dim myEnable As String          '* "0":無効 / "1":有効
        ''' <summary>
        ''' Also receives Boolean text ("False" or "True") from the constructor, SetDefault and
        ''' IsOnly1stPage.
        ''' </summary>
        Dim myOnly1stPage As String     '* "0":1ページのみ / "1":1ページのみ
        Dim myTypeSelect As String      '* "FixedStamp":固定スタンプ / "UserStamp":ユーザースタンプ
        ''' <summary>
        ''' Defaults to Stamp1. Like TypeSelect, it is compared as exact text by Equals.
        ''' </summary>
        Dim myType As String            '* "Stamp1":スタンプ１ / "Stamp2":スタンプ２ /  "Stamp3":スタンプ３ / "Stamp4":スタンプ４ / "Stamp5":スタンプ５ / "Stamp6":スタンプ６ / "Stamp7":スタンプ７ / "Stamp8":スタンプ８
        ''' <summary>
        ''' Defaults to "1" in both the constructor and SetDefault, and is copied and compared as
        ''' plain text.
        ''' </summary>
        Dim myDownloadFileID As String

        Dim myPosition As String        '* 表示位置　( "LeftTop":左上 / "CenterTop":上中央 / "RightTop":右上 /  "LeftCenter":左中央 /  "CenterCenter":中央 / "RightCenter":右中央 / "LeftBottom":左下 / "CenterBottom":下中央 / "RightBottom":右下)
        ''' <summary>
        ''' Nested object that Copy deep-copies and SetDefault resets through its own SetDefault.
        ''' </summary>
        Dim myPositionAdjust As CPositionAdjust   '* 位置調整
        Dim myCharacterSize As String   '* 文字の大きさ　( "Large":大きい / "Small":小さい )
        Dim myColor As String           '* 色　( "Red":赤 / "Blue":青 / "Green":緑 / "Yellow":黄 / "Cyan":シアン / "Magenta":マゼンダ / "Black":黒 )

        ''' <summary>
        ''' Named values for TypeSelect, Type, Position, CharacterSize and Color. The setters do not
        ''' check against them, so any string can be stored and is serialized as given.
        ''' </summary>
        Public Const ComStampTypeSelectFixedStamp As String = "FixedStamp"
        Public Const ComStampTypeSelectUserStamp As String = "UserStamp"

        Public Const ComStampTypeStamp1 As String = "Stamp1"
        Public Const ComStampTypeStamp2 As String = "Stamp2"
        Public Const ComStampTypeStamp3 As String = "Stamp3"
        Public Const ComStampTypeStamp4 As String = "Stamp4"
        Public Const ComStampTypeStamp5 As String = "Stamp5"
        Public Const ComStampTypeStamp6 As String = "Stamp6"
        Public Const ComStampTypeStamp7 As String = "Stamp7"
        Public Const ComStampTypeStamp8 As String = "Stamp8"

        Public Const ComPositionLeftTop As String = "LeftTop"
        Public Const ComPositionCenterTop As String = "CenterTop"
        Public Const ComPositionRightTop As String = "RightTop"
        Public Const ComPositionLeftCenter As String = "LeftCenter"
        Public Const ComPositionCenterCenter As String = "CenterCenter"
        Public Const ComPositionRightCenter As String = "RightCenter"
        Public Const ComPositionLeftBottom As String = "LeftBottom"
        Public Const ComPositionCenterBottom As String = "CenterBottom"
        Public Const ComPositionRightBottom As String = "RightBottom"


        Public Const ComCharacterSizeLarge As String = "Large"
        Public Const ComCharacterSizeSmall As String = "Small"

        Public Const ComColorRed As String = "Red"
        Public Const ComColorBlue As String = "Blue"
        Public Const ComColorGreen As String = "Green"
        Public Const ComColorYellow As String = "Yellow"
        Public Const ComColorCyan As String = "Cyan"
        Public Const ComColorMagenta As String = "Magenta"
        Public Const ComColorBlack As String = "Black"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Only1stPage() As String
            Get
                Return myOnly1stPage
            End Get
            Set(ByVal Value As String)
                myOnly1stPage = Value
            End Set
        End Property
        Public Property TypeSelect() As String
            Get
                Return myTypeSelect
            End Get
            Set(ByVal Value As String)
                myTypeSelect = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property DownloadFileID() As String
            Get
                Return myDownloadFileID
            End Get
            Set(ByVal Value As String)
                myDownloadFileID = Value
            End Set
        End Property
        Public Property Position() As String
            Get
                Return myPosition
            End Get
            Set(ByVal Value As String)
                myPosition = Value
            End Set
        End Property
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property
        Public Property CharacterSize() As String
            Get
                Return myCharacterSize
            End Get
            Set(ByVal Value As String)
                myCharacterSize = Value
            End Set
        End Property
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults are: Enable and Only1stPage "False", fixed stamp type Stamp1, DownloadFileID
        ''' "1", position RightTop, large black characters, and a new CPositionAdjust. SetDefault
        ''' restores the same values.
        ''' </summary>
        Public Sub New()
            myEnable = False
            myOnly1stPage = False
            myTypeSelect = ComStampTypeSelectFixedStamp
            myType = ComStampTypeStamp1
            myDownloadFileID = "1"
            myPosition = ComPositionRightTop
            myCharacterSize = ComCharacterSizeLarge
            myColor = ComColorBlack

            myPositionAdjust = New CPositionAdjust

        End Sub
        ''' <summary>
        ''' Copies field by field. Strings are immutable, so assigning them is enough.
        ''' PositionAdjust gets its own copy so the two stamps can be edited independently.
        ''' </summary>
        Public Function Copy() As CStamp
            Dim dataObject As New CStamp
            With dataObject
                .Enable = Enable
                .Only1stPage = Only1stPage
                .TypeSelect = TypeSelect
                .Type = Type
                .DownloadFileID = DownloadFileID
                .Position = Position
                .PositionAdjust = PositionAdjust.Copy
                .CharacterSize = CharacterSize
                .Color = Color
            End With
            Copy = dataObject
        End Function
        ''' <summary>
        ''' Compares nine fields in order with String.Equals, an ordinal, case-sensitive test, so
        ''' "False" and "false" differ. If any field of this instance is Nothing, the call throws
        ''' before comparing that field.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStamp) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Only1stPage.Equals(.Only1stPage) = False Then
                    Return False
                ElseIf TypeSelect.Equals(.TypeSelect) = False Then
                    Return False
                ElseIf Type.Equals(.Type) = False Then
                    Return False
                ElseIf DownloadFileID.Equals(.DownloadFileID) = False Then
                    Return False
                ElseIf Position.Equals(.Position) = False Then
                    Return False
                ElseIf PositionAdjust.Equals(.PositionAdjust) = False Then
                    Return False
                ElseIf CharacterSize.Equals(.CharacterSize) = False Then
                    Return False
                ElseIf Color.Equals(.Color) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
        ''' <summary>
        ''' Resets this object itself rather than creating a new one. PositionAdjust keeps its
        ''' identity and is reset through its own SetDefault.
        ''' </summary>
        Public Sub SetDefault()
            myEnable = False
            myOnly1stPage = False
            myTypeSelect = ComStampTypeSelectFixedStamp
            myType = ComStampTypeStamp1
            myDownloadFileID = "1"
            myPosition = ComPositionRightTop
            myPositionAdjust.SetDefault()
            myCharacterSize = ComCharacterSizeLarge
            myColor = ComColorBlack
        End Sub

        '* IsEnable類
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading converts the stored text to Boolean, so the field must hold text VB can
                ' convert, such as "True", "False" or a number ("1" reads True, "0" reads False).
                ' XmlIgnore keeps this view out of the XML, so only Enable is serialized.
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                ' Writing stores "True" or "False". Example: setting IsEnable = True makes Enable
                ' return "True", and Equals against a fresh stamp (Enable "False") then returns
                ' False at its first test.
                myEnable = Value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsOnly1stPage() As Boolean
            Get
                ' Applies the same text-to-Boolean conversion as IsEnable, to Only1stPage.
                Return myOnly1stPage
            End Get
            Set(ByVal Value As Boolean)
                myOnly1stPage = Value
            End Set
        End Property
    End Class

    '----------------------------------------
    ' CWatermark
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CWatermark
        ''' <summary>
        ''' Starts as an empty string, unlike the Boolean-text defaults of CStamp. This class has no
        ''' Boolean view and no SetDefault.
        ''' </summary>
        Dim myEnable As String          '* "0":無効 / "1":有効
        Dim myType As String            '* "1WatermarkA":ウォーターマークA
        ''' <summary>
        ''' Free text. No range or format is checked here, and it defaults to empty.
        ''' </summary>
        Dim myDensity As String         ' 2008.03.06 Upd

        '* 位置
        Dim myPositionAdjust As CPositionAdjust



        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property

        ''' <summary>
        ''' All text fields start empty, and PositionAdjust gets a new instance so Copy and Equals
        ''' can call into it.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myType = ""
            myDensity = ""
            myPositionAdjust = New CPositionAdjust
        End Sub
        ''' <summary>
        ''' PositionAdjust is deep-copied; the other three fields are copied as string references.
        ''' </summary>
        Public Function Copy() As CWatermark
            Dim dObj As New CWatermark
            With dObj
                .Enable = Enable
                .Type = Type
                .Density = Density
                .PositionAdjust = PositionAdjust.Copy
            End With
            Copy = dObj
        End Function
        ''' <summary>
        ''' Uses the same ordered comparison that stops at the first mismatch. objInfo and this
        ''' instance's fields must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Type.Equals(.Type) = False Then
                    Return False
                ElseIf Density.Equals(.Density) = False Then
                    Return False
                ElseIf PositionAdjust.Equals(.PositionAdjust) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
    End Class

    '----------------------------------------
    ' CTintBlockWatermark
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CTintBlockWatermark
        ''' <summary>
        ''' Has no fields, so Copy yields a new empty instance and Equals has nothing to compare.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Returns a new empty instance; the With block has nothing to set.
        ''' </summary>
        Public Function Copy() As CTintBlockWatermark
            Dim dataObject As New CTintBlockWatermark
            With dataObject
            End With
            Copy = dataObject
        End Function
        ''' <summary>
        ''' Always returns True, whatever objInfo is and including Nothing, because the With block
        ''' never reads any of its members.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTintBlockWatermark) As Boolean
            With objInfo
                Return True
            End With
        End Function
    End Class

    '</断片>

    '<断片>
    '----------------------------------------
    ' CUserTrackName
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CUserTrackName
        ''' <summary>
        ''' Starts as empty text and has no Boolean view, so callers read and write the string
        ''' directly.
        ''' </summary>
        Dim myEnable As String          '* "0":無効 / "1":有効

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        '@@@Upd.20061218 Start
        '2006.02.03 作成
        Public Sub New()
            myEnable = ""
        End Sub
        '@@@Upd.20061218 End
        Public Function Copy() As CUserTrackName
            ' Copies the single field into a new instance.
            Dim dataObject As New CUserTrackName
            With dataObject
                .Enable = Enable
            End With
            Copy = dataObject
        End Function
        ''' <summary>
        ''' Returns True only when both Enable strings match exactly. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserTrackName) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
    End Class
    '</断片>

    '<断片>
    '----------------------------------------
    ' CTimer
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CTimer
        ''' <summary>
        ''' Starts as "" in the constructor but becomes "False" after SetDefault. A new timer and a
        ''' reset one therefore do not compare Equal.
        ''' </summary>
        Dim myEnable As String      '* "0":無効 / "1":有効
        ''' <summary>
        ''' Nested time of day that Copy deep-copies and SetDefault resets through its own
        ''' SetDefault.
        ''' </summary>
        Dim myTimeAccessValue As CTimeAccessValue   '* 保存した時間(時間、分)

        '* cEnable
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '* cTimeAccessValue
        Public Property TimeAccessValue() As CTimeAccessValue
            Get
                Return myTimeAccessValue
            End Get
            Set(ByVal Value As CTimeAccessValue)
                myTimeAccessValue = Value
            End Set
        End Property


        ''' <summary>
        ''' Example: New gives Enable "" with the time "0"/"0". After SetDefault, Enable reads
        ''' "False" and the time stays "0"/"0".
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myTimeAccessValue = New CTimeAccessValue
        End Sub

        Public Function Copy() As CTimer
            Dim dObj As New CTimer
            With dObj
                .Enable = Enable
                .TimeAccessValue = TimeAccessValue.Copy
            End With
            Copy = dObj
        End Function
        ''' <summary>
        ''' Compares Enable first, then the nested time through its typed Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTimer) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf TimeAccessValue.Equals(.TimeAccessValue) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
        ''' <summary>
        ''' Resets the nested time through its own SetDefault, keeping the same CTimeAccessValue
        ''' instance.
        ''' </summary>
        Public Sub SetDefault()
            myEnable = False
            myTimeAccessValue.SetDefault()
        End Sub

        <XmlIgnore()> _
            Public Property IsEnable() As Boolean
            Get
                ' Converts the stored text to Boolean on read, so the field needs convertible text
                ' such as "True", "False" or a number. Writing stores "True" or "False". This view
                ' is excluded from XML.
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

    End Class
    '----------------------------------------
    ' CTimeAccessValue
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CTimeAccessValue
        ''' <summary>
        ''' Stored as text. This class does not check the 0 to 23 range.
        ''' </summary>
        Dim myHour As String    '* 0 ～ 23
        ''' <summary>
        ''' Stored as text. This class does not check the 0 to 59 range.
        ''' </summary>
        Dim myMinute As String  '* 0 ～ 59

        '* cHour
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property
        '* cMinute
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property


        Public Sub New()
            '* デフォルト設定
            myHour = "0"
            ' The default is "0" and "0" both here and in SetDefault, so a new value and a reset
            ' value compare Equal.
            myMinute = "0"
        End Sub
        Public Function Copy() As CTimeAccessValue
            Dim dObj As New CTimeAccessValue
            With dObj
                .Hour = Hour
                .Minute = Minute
            End With
            Copy = dObj
        End Function
        ''' <summary>
        ''' Compares hour, then minute, as text, so "0" and "00" count as different values.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTimeAccessValue) As Boolean
            With objInfo
                If Hour.Equals(.Hour) = False Then
                    Return False
                ElseIf Minute.Equals(.Minute) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
        Public Sub SetDefault()
            '* デフォルト設定
            myHour = "0"
            myMinute = "0"
        End Sub
    End Class

    '</断片>

    '<断片>
    '----------------------------------------
    ' CVertical
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CVertical
        ''' <summary>
        ''' Receives the Boolean False as the text "False" in the constructor and SetDefault.
        ''' IsEnable reads and writes this same field.
        ''' </summary>
        Dim myEnable As String            '* "0":無効 / "1":有効
        Dim myDirection As String       '* "Top":天付 / "Bottom":地付
        ''' <summary>
        ''' Held as text. The -999 to 999 range is not enforced here, and the default is empty.
        ''' </summary>
        Dim myValue As String           '* -999 ～ 999

        ''' <summary>
        ''' Named values for Direction. The setter accepts any string, and the default is empty.
        ''' </summary>
        Public Const ComComVerticalDirectionTop As String = "Top"
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

        '* cEnable
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '* cDirection
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        '* cValue
        Public Property Value() As String
            Get
                Return myValue

            End Get
            Set(ByVal Value As String)
                ' Inside the setter, Value names the parameter rather than the property, so this
                ' line stores the incoming text.
                myValue = Value
            End Set
        End Property

        ''' <summary>
        ''' These defaults match SetDefault exactly, so a new instance and a reset instance compare
        ''' Equal.
        ''' </summary>
        Public Sub New()
            '* デフォルト設定
            myEnable = False
            '@@@Upd.20061220 Start
            '2006.02.03 作成
            myDirection = ""
            '@@@Upd.20061220 End
            myValue = ""
        End Sub
        Public Function Copy() As CVertical
            Dim dataObject As New CVertical
            With dataObject
                .Enable = Enable
                .Direction = Direction
                .Value = Value
            End With
            Copy = dataObject
        End Function
        ''' <summary>
        ''' Compares Enable, Direction and Value in that order. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Direction.Equals(.Direction) = False Then
                    Return False
                ElseIf Value.Equals(.Value) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
        Public Sub SetDefault()
            '* デフォルト設定
            myEnable = False
            myDirection = ""
            myValue = ""
        End Sub
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the text to Boolean on read, which needs "True", "False" or numeric
                ' text. Writing stores "True" or "False". This view is not serialized.
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property
    End Class
    '</断片>

    '<断片>
    '----------------------------------------
    ' CWithPrint
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CWithPrint
        ''' <summary>
        ''' Holds the text "On" or "Off" as written by the constructor, SetDefault and IsEnable.
        ''' Unlike the other Enable fields, it never receives Boolean text.
        ''' </summary>
        Dim myEnable As String      '* "0":無効 / "1":有効
        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"

        '* cEnable
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Sub New()
            '* デフォルト設定
            myEnable = ComOnOffEnabledOff
        End Sub
        Public Function Copy() As CWithPrint
            Dim myObj As New CWithPrint
            With myObj
                .Enable = Enable
            End With
            Copy = myObj
        End Function
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
        Public Sub SetDefault()
            '* デフォルト設定
            myEnable = ComOnOffEnabledOff
        End Sub

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reads True only when the text equals "On". "Off", "", "1" and Nothing all read
                ' as False, so this getter does not throw.
                If (myEnable = ComOnOffEnabledOn) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Maps True to "On" and False to "Off", so any write through IsEnable leaves one
                ' of these two values.
                If (Value) Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
    End Class
    '</断片>


    '<断片>
    '----------------------------------------
    ' CZoom
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CZoom
        ''' <summary>
        ''' Starts empty. The setter does not check for the values listed in the field note.
        ''' </summary>
        Dim myMagType As String     '* "FreeMagnification":自由倍率 / "YMagnification88P":Y標準88%倍率　/ "YMagnification86P":Y標準86%倍率 /  "YMagnification78P":Y標準78%倍率　 /  "Enlargement141P":Y拡大倍率141% / "Enlargement122P":Y拡大倍率122% / "Enlargement115P":Y拡大倍率115% / "Enlargement400P":Y拡大倍率400%
        ''' <summary>
        ''' Receives the Boolean False, stored as "False". IsAutoInfo converts it back.
        ''' </summary>
        Dim myAutoInfo As String   '* "0":無効 / "1":有効
        ''' <summary>
        ''' Nested X/Y scale that Copy deep-copies and SetDefault resets through its own SetDefault.
        ''' </summary>
        Dim myXYZoom As CXYZoom     '* X、Y、Z

        '* cMagType
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal Value As String)
                myMagType = Value
            End Set
        End Property
        '* cAutoInfo
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property
        '* cXYZoom
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal Value As CXYZoom)
                myXYZoom = Value
            End Set
        End Property


        Public Sub New()
            '* デフォルト設定;
            '@@@Upd.20061217 Start
            '2006.02.02 作成
            myMagType = ""
            ' The Boolean False is stored as the text "False". SetDefault assigns the same values,
            ' and XYZoom's defaults also match, so a new zoom and a reset zoom compare Equal.
            myAutoInfo = False
            '@@@Upd.20061217 End
            myXYZoom = New CXYZoom
        End Sub

        ''' <summary>
        ''' Copies the two strings and deep-copies XYZoom, so the copy's scale can change without
        ''' touching the source.
        ''' </summary>
        Public Function Copy() As CZoom

            Dim dataObject As New CZoom
            With dataObject
                .MagType = MagType
                .AutoInfo = AutoInfo


                .XYZoom = XYZoom.Copy

            End With
            Copy = dataObject

        End Function
        ''' <summary>
        ''' Compares MagType, AutoInfo, then XYZoom, and the first difference returns False. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean

            With objInfo
                If MagType.Equals(.MagType) = False Then
                    Return False
                ElseIf AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                ElseIf XYZoom.Equals(.XYZoom) = False Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function
        Public Sub SetDefault()
            '* デフォルト設定;
            '@@@Upd.20061222 Start
            '2006.02.03 作成
            myMagType = ""
            myAutoInfo = False
            '@@@Upd.20061222 End
            myXYZoom.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' Reads the text as Boolean, which needs "True", "False" or numeric text ("1"
                ' reads True). Writing stores "True" or "False". This view is kept out of XML.
                Return myAutoInfo
            End Get
            Set(ByVal Value As Boolean)
                myAutoInfo = Value
            End Set
        End Property
    End Class
    '----------------------------------------
    ' CXYZoom
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CXYZoom
        ''' <summary>
        ''' Text in the noted -400 to 400 range, which nothing here checks. The constructor and
        ''' SetDefault both set "1".
        ''' </summary>
        Dim myX As String   '* -400 ～ 400
        Dim myY As String   '* -400 ～ 400

        '* cX
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        '* cY
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property

        Public Sub New()
            '* デフォルト設定
            myX = "1"
            ' The default of "1" for both axes matches SetDefault.
            myY = "1"
        End Sub

        Public Function Copy() As CXYZoom
            Dim dataObject As New CXYZoom
            With dataObject
                .X = X
                .Y = Y
            End With
            Copy = dataObject
        End Function
        ''' <summary>
        ''' Compares X, then Y, as text, so "1" and "01" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean

            With objInfo
                If X.Equals(.X) = False Then
                    Return False
                ElseIf Y.Equals(.Y) = False Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function
        Public Sub SetDefault()
            '* デフォルト設定
            myX = "1"
            myY = "1"
        End Sub

    End Class
    '</断片>

    '<断片>
    '----------------------------------------
    ' CTxMode
    '----------------------------------------
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CTxMode
        ''' <summary>
        ''' Empty text by default and after SetDefault. No Boolean view is provided.
        ''' </summary>
        Dim myEnable As String  '* "0":無効　/ "1":有効
        ''' <summary>
        ''' Empty is the default both here and after SetDefault.
        ''' </summary>
        Dim myMode As String    '* "":"Auto" / "1Bit":"1ビット" / "4Bit":"4ビット"

        '* cEnable
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '* cMode
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property

        '@@@Upd.20061218 Start
        '2006.02.03 作成
        Public Sub New()
            '* デフォルト設定
            myEnable = ""
            myMode = ""
        End Sub
        '@@@Upd.20061218 End
        Public Function Copy() As CTxMode
            Dim dataObject As New CTxMode
            With dataObject
                .Enable = Enable
                .Mode = Mode
            End With
            Copy = dataObject
        End Function
        ''' <summary>
        ''' Compares Enable, then Mode. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTxMode) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Mode.Equals(.Mode) = False Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function
        Public Sub SetDefault()
            '* デフォルト設定
            myEnable = ""
            myMode = ""
        End Sub
    End Class
    '</断片>

    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address.Parameter")> _
    Public Class CStaple
        ''' <summary>
        ''' Three text fields, all empty after construction. There is no SetDefault, so resetting
        ''' means assigning the properties or creating a new instance.
        ''' </summary>
        Dim myEnable As String
        Dim myType As String
        Dim myDirection As String

        '* cEnable
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '* cType
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        '* cDirection
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        Public Sub New()
            myEnable = ""
            myType = ""
            myDirection = ""
        End Sub

        ''' <summary>
        ''' Copies all three strings into a new instance.
        ''' </summary>
        Public Function Copy() As CStaple
            Dim dataObject As New CStaple
            With dataObject
                .Enable = Enable
                .Type = Type
                .Direction = Direction
            End With
            Copy = dataObject
        End Function
        ''' <summary>
        ''' Compares Enable, Type and Direction in order, and the first mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStaple) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Type.Equals(.Type) = False Then
                    Return False
                ElseIf Direction.Equals(.Direction) = False Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

    End Class
End Namespace
