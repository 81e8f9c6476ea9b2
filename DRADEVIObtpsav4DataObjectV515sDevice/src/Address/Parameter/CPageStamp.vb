
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace Address.Parameter

    ''' <summary>
    ''' Stamp操作 Stampの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CPageStamp

        Public Const ComDatePage1 As String = "Page1"

        Public Const ComDatePage2 As String = "Page2"

        Public Const ComDatePage3 As String = "Page3"

        Public Const ComDatePage4 As String = "Page4"

        Public Const ComDatePage5 As String = "Page5"

        ''' <summary>
        ''' 位置(左上)
        ''' </summary>
        Public Const ComPositionLeftTop As String = "LeftTop"

        ''' <summary>
        ''' 位置(中上)
        ''' </summary>
        Public Const ComPositionCenterTop As String = "CenterTop"

        ''' <summary>
        ''' 位置(右上)
        ''' </summary>
        Public Const ComPositionRightTop As String = "RightTop"

        ''' <summary>
        ''' 位置(左中)
        ''' </summary>
        Public Const ComPositionLeftCenter As String = "LeftCenter"

        ''' <summary>
        ''' 位置(中中)
        ''' </summary>
        Public Const ComPositionCenterCenter As String = "CenterCenter"

        ''' <summary>
        ''' 位置(右中)
        ''' </summary>
        Public Const ComPositionRightCenter As String = "RightCenter"

        ''' <summary>
        ''' 位置(左下)
        ''' </summary>
        Public Const ComPositionLeftBottom As String = "LeftBottom"

        ''' <summary>
        ''' 位置(中下)
        ''' </summary>
        Public Const ComPositionCenterBottom As String = "CenterBottom"

        ''' <summary>
        ''' 位置(右下)
        ''' </summary>
        Public Const ComPositionRightBottom As String = "RightBottom"


        ''' <summary>
        ''' Cover On
        ''' </summary>
        Public Const ComStampCoverOn As String = "On"

        ''' <summary>
        ''' Cover FrontOff
        ''' </summary>
        Public Const ComStampCoverFrontOff As String = "FrontOff"

        ''' <summary>
        ''' Cover None
        ''' </summary>
        Public Const ComStampCoverNone As String = "None"


        '/*Iflag==110,153,149[Start] ---------------------------------------------*/
        ''' <summary>
        ''' CopyInsert On
        ''' </summary>
        Public Const ComStampCopyInsertOn As String = "On"

        ''' <summary>
        ''' CopyInsert Off
        ''' </summary>
        Public Const ComStampCopyInsertOff As String = "Off"
        '/*Iflag==110,153,149[End] -----------------------------------------------*/

        ''' <summary>
        ''' CopyInsert Skip
        ''' </summary>
        Public Const ComStampCopyInsertSkip As String = "Skip"


        '/*Iflag==110,153,149[Start] ---------------------------------------------*/
        ''' <summary>
        ''' BlanckInsert On
        ''' </summary>
        Public Const ComStampBlankPageInsertOn As String = "On"

        ''' <summary>
        ''' BlankInsert Off
        ''' </summary>
        Public Const ComStampBlankPageInsertOff As String = "Off"
        '/*Iflag==110,153,149[End] -----------------------------------------------*/

        ''' <summary>
        ''' BlankInsert Skip
        ''' </summary>
        Public Const ComStampBlankPageInsertSkip As String = "Skip"

        ''' <summary>
        ''' 色(赤)
        ''' </summary>
        Public Const ComColorRed As String = "Red"

        ''' <summary>
        ''' 色(青)
        ''' </summary>
        Public Const ComColorBlue As String = "Blue"

        ''' <summary>
        ''' 色(緑)
        ''' </summary>
        Public Const ComColorGreen As String = "Green"

        ''' <summary>
        ''' 色(黄)
        ''' </summary>
        Public Const ComColorYellow As String = "Yellow"

        ''' <summary>
        ''' 色(シアン)
        ''' </summary>
        Public Const ComColorCyan As String = "Cyan"

        ''' <summary>
        ''' 色(マゼンダ)
        ''' </summary>
        Public Const ComColorMagenta As String = "Magenta"

        ''' <summary>
        ''' 色(黒)
        ''' </summary>
        Public Const ComColorBlack As String = "Black"

        ''' <summary>
        ''' 文字サイズ(Point8)
        ''' </summary>
        Public Const ComCharacterSizePoint8 As String = "Point8"

        ''' <summary>
        ''' 文字サイズ(Point10)
        ''' </summary>
        Public Const ComCharacterSizePoint10 As String = "Point10"

        ''' <summary>
        ''' 文字サイズ(Point12)
        ''' </summary>
        Public Const ComCharacterSizePoint12 As String = "Point12"

        ''' <summary>
        ''' 文字サイズ(Point14)
        ''' </summary>
        Public Const ComCharacterSizePoint14 As String = "Point14"

        'CharacterType は Xsdによる定義が無いので定義を追加 20101004

        ''' <summary>
        ''' Character type Serif
        ''' </summary>
        Public Const CHARACTERTYPE_SERIF As String = "Serif"

        ''' <summary>
        ''' Character type SanSerif
        ''' </summary>
        Public Const CHARACTERTYPE_SUNSERIF As String = "SunSerif"

        ''' <summary>
        ''' Enable 設定值
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Type 設定值
        ''' </summary>
        Private myType As String
        ''' <summary>
        ''' StartPage 設定值
        ''' </summary>
        Private myStartPage As String
        ''' <summary>
        ''' StartChapter 設定值
        ''' </summary>
        Private myStartChapter As String
        ''' <summary>
        ''' Position 設定值
        ''' </summary>
        Private myPosition As String
        ''' <summary>
        ''' PositionAdjust 設定值
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust
        ''' <summary>
        ''' StampCover 設定值
        ''' </summary>
        Private myStampCover As String
        ''' <summary>
        ''' StampCopyInsert 設定值
        ''' </summary>
        Private myStampCopyInsert As String
        ''' <summary>
        ''' StampBlanckPageInsert 設定值
        ''' </summary>
        Private myStampBlankPageInsert As String
        ''' <summary>
        ''' Color 設定值
        ''' </summary>
        Private myColor As String
        ''' <summary>
        ''' CharacterPoint 設定值
        ''' </summary>
        Private myCharacterPoint As String

        '20101004 追加[Start]
        ''' <summary>
        ''' CharacterType 設定値
        ''' </summary>
        Private myCharacterType As String
        '20101004 追加[End]

        ''' <summary>
        ''' Enable の 屬性
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Type の 屬性
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' StartPage の 属性
        ''' </summary>
        Public Property StartPage() As String
            Get
                Return myStartPage
            End Get
            Set(ByVal Value As String)
                myStartPage = Value
            End Set
        End Property
        ''' <summary>
        ''' StartChapter の 屬性
        ''' </summary>
        Public Property StartChapter() As String
            Get
                Return myStartChapter
            End Get
            Set(ByVal Value As String)
                myStartChapter = Value
            End Set
        End Property
        ''' <summary>
        ''' Position の 屬性
        ''' </summary>
        Public Property Position() As String
            Get
                Return myPosition
            End Get
            Set(ByVal Value As String)
                myPosition = Value
            End Set
        End Property
        ''' <summary>
        ''' PositionAdjust の 屬性
        ''' </summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property
        ''' <summary>
        ''' StampCover の 屬性
        ''' </summary>
        Public Property StampCover() As String
            Get
                Return myStampCover
            End Get
            Set(ByVal Value As String)
                myStampCover = Value
            End Set
        End Property
        ''' <summary>
        ''' StampCopyInsert の 屬性
        ''' </summary>
        Public Property StampCopyInsert() As String
            Get
                Return myStampCopyInsert
            End Get
            Set(ByVal Value As String)
                myStampCopyInsert = Value
            End Set
        End Property
        ''' <summary>
        ''' StampBlanckPageInsert の 屬性
        ''' </summary>
        Public Property StampBlankPageInsert() As String
            Get
                Return myStampBlankPageInsert
            End Get
            Set(ByVal Value As String)
                myStampBlankPageInsert = Value
            End Set
        End Property
        ''' <summary>
        ''' Color の 屬性
        ''' </summary>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property
        ''' <summary>
        ''' CharacterPoint の 屬性
        ''' </summary>
        Public Property CharacterPoint() As String
            Get
                Return myCharacterPoint
            End Get
            Set(ByVal Value As String)
                myCharacterPoint = Value
            End Set
        End Property

        '20101004 追加[Start]
        ''' <summary>
        ''' 屬性
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CharacterType() As String
            Get
                Return myCharacterType
            End Get
            Set(ByVal Value As String)
                myCharacterType = Value
            End Set
        End Property
        '20101004 追加[End]

        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Assigning a Boolean to the String field stores the text "False". Enable stays a
            ' string so that it serializes as written, and IsEnable reads it back as a Boolean.
            myEnable = False
            myType = ComDatePage1
            myStartPage = "1"
            myStartChapter = "1"
            myPosition = ComPositionCenterBottom
            ' Each stamp gets its own PositionAdjust. Copy, Equals and SetDefault rely on it never
            ' being Nothing.
            myPositionAdjust = New CPositionAdjust
            ' The three "On" literals here are the same text as ComStampCoverOn,
            ' ComStampCopyInsertOn and ComStampBlankPageInsertOn.
            myStampCover = "On"
            myStampCopyInsert = "On"            '/* Iflag==110,153,149 */
            myStampBlankPageInsert = "On"       '/* Iflag==110,153,149 */
            myColor = ComColorBlack
            myCharacterPoint = ComCharacterSizePoint10
            '20101004 追加[Start]
            myCharacterType = CHARACTERTYPE_SERIF
            '20101004 追加[End]
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CPageStamp
            Dim Info As New CPageStamp
            With Info
                ' Each field must be listed here as well as in Equals and SetDefault. A field
                ' missed here is left at its constructor default in the copy.
                .Enable = Me.Enable
                .Type = Me.Type
                .StartPage = Me.StartPage
                .StartChapter = Me.StartChapter
                .Position = Me.Position
                ' PositionAdjust is copied, not shared, so adjusting the position on the copy
                ' leaves this stamp unchanged.
                .PositionAdjust = Me.PositionAdjust.Copy
                .StampCover = Me.StampCover
                .StampCopyInsert = Me.StampCopyInsert
                .StampBlankPageInsert = Me.StampBlankPageInsert
                .Color = Me.Color
                .CharacterPoint = Me.CharacterPoint
                '20101004 追加[Start]
                .CharacterType = Me.CharacterType
                '20101004 追加[End]
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPageStamp) As Boolean

            With objInfo
                ' Enable is compared as a Boolean through IsEnable, so "True", "true" and "1" all
                ' count as equal. Enable must hold text that CBool accepts; an empty or other
                ' string makes this line throw InvalidCastException. Every other field below is
                ' compared ordinally and case-sensitively, and must be non-Nothing in both
                ' objects.
                If Not (Me.IsEnable.Equals(.IsEnable)) Then Return False
                If Not (Me.Type.Equals(.Type)) Then Return False
                If Not (Me.StartPage.Equals(.StartPage)) Then Return False
                If Not (Me.StartChapter.Equals(.StartChapter)) Then Return False
                If Not (Me.Position.Equals(.Position)) Then Return False
                ' PositionAdjust is compared by value through its own Equals, not by reference.
                If Not (Me.PositionAdjust.Equals(.PositionAdjust)) Then Return False
                If Not (Me.StampCover.Equals(.StampCover)) Then Return False
                If Not (Me.StampCopyInsert.Equals(.StampCopyInsert)) Then Return False          '/* Iflag==110,153,149 */
                If Not (Me.StampBlankPageInsert.Equals(.StampBlankPageInsert)) Then Return False '/* Iflag==110,153,149 */
                If Not (Me.Color.Equals(.Color)) Then Return False
                If Not (Me.CharacterPoint.Equals(.CharacterPoint)) Then Return False
                '20101004 追加[Start]
                If Not (Me.CharacterType.Equals(.CharacterType)) Then Return False
                '20101004 追加[End]
            End With
            Return True
        End Function

        ''' <summary>
        ''' 設定值をデフォルトにする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' This mirrors the constructor. A field added there must be added here too, as well as
            ' in Copy and Equals.
            myEnable = False
            myType = ComDatePage1
            myStartPage = "1"
            myStartChapter = "1"
            myPosition = ComPositionCenterBottom
            ' PositionAdjust is reset in place rather than replaced, so any caller holding a
            ' reference to it sees the defaults.
            myPositionAdjust.SetDefault()
            myStampCover = "On"
            myStampCopyInsert = "On"            '/* Iflag==110,153,149 */
            myStampBlankPageInsert = "On"       '/* Iflag==110,153,149 */
            myColor = ComColorBlack
            myCharacterPoint = ComCharacterSizePoint10
            '20101004 追加[Start]
            myCharacterType = CHARACTERTYPE_SERIF
            '20101004 追加[End]
        End Sub


        ''' <summary>
        ''' Property is Enabled.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses "True" and "False" in any case, and also numeric text, where zero
                ' is False and any other number is True. Any other text throws
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as the text "True" or "False". XmlIgnore keeps this
                ' property out of the XML, so the value is written only once, through Enable.
                myEnable = Value
            End Set
        End Property

    End Class

End Namespace
