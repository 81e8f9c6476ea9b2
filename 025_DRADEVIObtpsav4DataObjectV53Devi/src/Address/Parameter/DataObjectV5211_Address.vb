' Defines serializable parameter objects for device job settings: output tray, overlay, page edit,
' page stamp, fax paper capability, stamp position adjustment, print common and print
' configuration, program page names, punch, reference licence, repeat and resolution. Most values
' are kept as strings so XmlSerializer writes them as plain text, and XmlIgnore Boolean properties
' convert the same fields through CBool for code that wants flags. Most classes follow one
' pattern: the constructor fills defaults, Copy builds a fresh instance and copies nested objects
' through their own Copy, and an overloaded Equals compares field by field and returns False at
' the first difference. Container classes create their child objects in the constructor, so Copy,
' Equals and SetDefault can recurse into them without checking for Nothing. CProgramPageNameList
' wraps CollectionBase for typed access and reports the edit and error state of its items.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

#End Region

Namespace Address.Parameter

#Region " OutputTrayInfo "

    ''' <summary>
    ''' Jobsend , Fallback 操作 OutputTrayInfo 的物件，
    ''' 包含 Auto 及 OutputTrayID 的設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="OutputTrayInfo")> _
    Public Class COutputTrayInfo
        ''' <summary>
        ''' Auto 設定值
        ''' </summary>
        Private myAuto As String
        ''' <summary>
        ''' OutputTrayID 設定值
        ''' </summary>
        Private myOutputTrayID As String

        ''' <summary>
        ''' Auto 的屬性
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property
        ''' <summary>
        ''' OutputTrayID 的屬性
        ''' </summary>
        Public Property OutputTrayID() As String
            Get
                Return myOutputTrayID
            End Get
            Set(ByVal Value As String)
                myOutputTrayID = Value
            End Set
        End Property

        ''' <summary>
        ''' 建構函式
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'パラメータが未設定であることを示すため，文字列に空白を代入する
            myAuto = ""
            ' Equals calls String.Equals on both fields, so they must stay non-Nothing; the empty
            ' defaults meet that for a new instance, but assigning Nothing through a property
            ' later makes Equals throw NullReferenceException.
            myOutputTrayID = ""
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTrayInfo
            ' Both fields are strings, and strings are immutable in .NET, so copying the
            ' references is enough to give an independent copy with no shared mutable state.
            Dim Info As New COutputTrayInfo
            With Info
                .AutoInfo = Me.AutoInfo
                .OutputTrayID = Me.OutputTrayID
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayInfo) As Boolean
            ' String.Equals is ordinal and case-sensitive, so "Auto" and "auto" count as
            ' different. Because this is an Overloads taking COutputTrayInfo rather than an
            ' override of Object.Equals, collections and calls made through an Object reference
            ' still use reference equality.
            With objInfo
                If Not (Me.AutoInfo.Equals(.AutoInfo)) Then Return False
                If Not (Me.OutputTrayID.Equals(.OutputTrayID)) Then Return False
            End With
            ' Reached only when both the Auto text and the tray ID text matched exactly.
            Return True
        End Function

    End Class

#End Region

#Region " Overlay "

    ''' <summary>
    ''' Font操作 Overlayの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Overlay")> _
    Public Class COverlay
        ''' <summary>
        ''' Overlayのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As COverlay
            ' COverlay declares no fields, so a fresh instance is already a full copy and the
            ' empty With block sets nothing.
            Dim Info As New COverlay
            With Info
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COverlay) As Boolean
            ' No fields exist to compare, so any two instances passed here are reported as equal.
            With objInfo
            End With
            Return True
        End Function

    End Class

#End Region

#Region " PageEdit Application info "

    ''' <summary>
    ''' PageEditApplicationInfo
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Address.Parameter")> _
    Public Class CPageEditInfo

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>Copied object.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPageEditInfo
            ' CPageEditInfo has no fields and no explicit constructor, so the copy is just a new
            ' instance and the empty With block assigns nothing.
            Dim Info As New CPageEditInfo
            With Info
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPageEditInfo) As Boolean
            ' With nothing to compare, two instances of this class always count as equal.
            With objInfo
            End With
            Return True
        End Function

    End Class

#End Region

#Region " Stamp "

    ''' <summary>
    ''' Stamp操作 Stampの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PageStamp")> _
    Public Class CPageStamp

        ''' <summary>
        ''' Page1 to Page5 are the values defined for the Type property; the constructor and
        ''' SetDefault both choose Page1, and Type itself is a plain string that accepts any text.
        ''' </summary>
        Public Const ComDatePage1 As String = "Page1"

        Public Const ComDatePage2 As String = "Page2"

        Public Const ComDatePage3 As String = "Page3"

        Public Const ComDatePage4 As String = "Page4"

        ''' <summary>
        ''' Page5 is the last page value defined; nothing in this class checks Type against this
        ''' range.
        ''' </summary>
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
                ' Enable holds text such as "True" or "False". IsEnable, further down, reads and
                ' writes the same field as a Boolean, so both views always agree, and only this
                ' string form is serialized.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' The setter stores any text unchecked; text that CBool cannot read, such as an
                ' empty string, makes IsEnable and Equals throw InvalidCastException later.
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Type の 屬性
        ''' </summary>
        Public Property Type() As String
            Get
                ' Type is expected to hold one of the ComDatePage constants; the default is Page1.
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
                ' StartPage is kept as text; the constructor and SetDefault both set it to "1".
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
                ' StartChapter follows the same text convention as StartPage, with "1" as its
                ' default.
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
                ' Position is expected to be one of the nine ComPosition constants; CenterBottom
                ' is the default.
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
                ' Returns the owned instance itself, so changes made through the returned object
                ' alter this stamp; use Copy to get an independent one.
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                ' Assigning Nothing here makes Copy, Equals and SetDefault throw, since each of
                ' them calls into this object without a check.
                myPositionAdjust = Value
            End Set
        End Property
        ''' <summary>
        ''' StampCover の 屬性
        ''' </summary>
        Public Property StampCover() As String
            Get
                ' StampCover is expected to be On, FrontOff or None, as given by the ComStampCover
                ' constants.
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
                ' The On and Off texts equal the BlankPageInsert constants of the same name, so
                ' testing this field against either pair gives the same result.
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
                ' StampBlankPageInsert takes On, Off or Skip, like StampCopyInsert.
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
                ' Color is expected to be one of the seven ComColor constants; Black is the
                ' default.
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
                ' CharacterPoint is expected to be one of the ComCharacterSize constants; Point10
                ' is the default.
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
                ' CharacterType holds one of the two CHARACTERTYPE constants and is compared by
                ' Equals and copied by Copy like the other text fields.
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
            ' Assigning the Boolean False to a String field stores its text "False", which
            ' IsEnable turns back into False through CBool.
            myEnable = False
            ' The defaults assigned here are the same values that SetDefault assigns, so a reset
            ' stamp compares equal to a newly created one as long as its PositionAdjust resets the
            ' same way.
            myType = ComDatePage1
            myStartPage = "1"
            myStartChapter = "1"
            ' CenterBottom, the bottom-middle position, is the default.
            myPosition = ComPositionCenterBottom
            ' The nested object is created here so Copy, Equals and SetDefault can call into it
            ' without checking for Nothing.
            myPositionAdjust = New CPositionAdjust
            ' The literal "On" equals ComStampCoverOn; the next two lines likewise match the On
            ' constants for copy insert and blank page insert.
            myStampCover = "On"
            myStampCopyInsert = "On"            '/* Iflag==110,153,149 */
            myStampBlankPageInsert = "On"       '/* Iflag==110,153,149 */
            myColor = ComColorBlack
            ' Point10 is the default size.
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
            ' New CPageStamp first runs the constructor defaults, and then every field is
            ' overwritten below, so none of those defaults survive in the copy.
            Dim Info As New CPageStamp
            With Info
                .Enable = Me.Enable
                .Type = Me.Type
                .StartPage = Me.StartPage
                .StartChapter = Me.StartChapter
                .Position = Me.Position
                ' PositionAdjust is the only nested object here; it is copied through its own Copy
                ' so the two stamps share no position adjustment state, while the text fields can
                ' share their immutable strings.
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
                ' Compares the parsed Boolean instead of the raw Enable text, so "True" and "true"
                ' count as equal. Text that CBool cannot read throws InvalidCastException, and a
                ' Nothing argument throws NullReferenceException.
                If Not (Me.IsEnable.Equals(.IsEnable)) Then Return False
                ' Unlike Enable, the remaining text fields use ordinal, case-sensitive
                ' String.Equals, so "page1" does not match ComDatePage1.
                If Not (Me.Type.Equals(.Type)) Then Return False
                If Not (Me.StartPage.Equals(.StartPage)) Then Return False
                If Not (Me.StartChapter.Equals(.StartChapter)) Then Return False
                If Not (Me.Position.Equals(.Position)) Then Return False
                ' Delegates to CPositionAdjust.Equals, which compares Horizontal and then
                ' Vertical.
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
            ' Reached only when all twelve settings matched.
            Return True
        End Function

        ''' <summary>
        ''' 設定值をデフォルトにする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Restores the constructor's defaults, but resets the existing PositionAdjust in place
            ' instead of creating a new one.
            myEnable = False
            myType = ComDatePage1
            myStartPage = "1"
            myStartChapter = "1"
            myPosition = ComPositionCenterBottom
            ' Requires PositionAdjust to be non-Nothing; any reference to that object held
            ' elsewhere also sees the reset.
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
                ' CBool accepts "True" and "False" in any letter case, and numeric text, where "0"
                ' gives False and any other number gives True. Empty or other text throws
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as the text "True" or "False", so Enable reads back in
                ' that exact form after this setter runs.
                myEnable = Value
            End Set
        End Property

    End Class

#End Region

#Region " Paper Capability "

    ''' <summary>
    ''' PaperCapabilityFax操作 PaperCapabilityの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PaperCapability")> _
    Public Class CPaperCapability
        ''' <summary>FaxOriginalWidth1設定値</summary>
        Private myFaxOriginalWidth1 As String
        ''' <summary>FaxOriginalWidth2設定値</summary>
        Private myFaxOriginalWidth2 As String
        ''' <summary>FaxOriginalWidth3設定値</summary>
        Private myFaxOriginalWidth3 As String

        ''' <summary>
        ''' FaxOriginalWidth1の属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FaxOriginalWidth1() As String
            Get
                ' Each width flag is kept as text so XmlSerializer writes it out; the
                ' IsFaxOriginalWidth properties give the Boolean view of the same field.
                Return myFaxOriginalWidth1
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidth1 = Value
            End Set
        End Property
        ''' <summary>
        ''' FaxOriginalWidth2の属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FaxOriginalWidth2() As String
            Get
                Return myFaxOriginalWidth2
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidth2 = Value
            End Set
        End Property
        ''' <summary>
        ''' FaxOriginalWidth3の属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FaxOriginalWidth3() As String
            Get
                Return myFaxOriginalWidth3
            End Get
            Set(ByVal Value As String)
                myFaxOriginalWidth3 = Value
            End Set
        End Property

        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The Booleans become the texts "True", "False" and "False", so by default only the
            ' first width is enabled.
            myFaxOriginalWidth1 = True
            myFaxOriginalWidth2 = False
            myFaxOriginalWidth3 = False
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperCapability
            ' All three fields are immutable strings, so assigning them gives a fully independent
            ' copy.
            Dim Info As New CPaperCapability
            With Info
                .FaxOriginalWidth1 = Me.FaxOriginalWidth1
                .FaxOriginalWidth2 = Me.FaxOriginalWidth2
                .FaxOriginalWidth3 = Me.FaxOriginalWidth3
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPaperCapability) As Boolean
            With objInfo
                ' ToUpper makes the comparison ignore letter case, so "True" matches "TRUE".
                ' Spellings that CBool reads alike but that differ as text, such as "1" and
                ' "True", still count as different.
                If Not (Me.FaxOriginalWidth1.ToUpper.Equals(.FaxOriginalWidth1.ToUpper)) Then Return False
                If Not (Me.FaxOriginalWidth2.ToUpper.Equals(.FaxOriginalWidth2.ToUpper)) Then Return False
                If Not (Me.FaxOriginalWidth3.ToUpper.Equals(.FaxOriginalWidth3.ToUpper)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 設定值をデフォルトにする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Same three values as the constructor, so a reset instance Equals a new one.
            myFaxOriginalWidth1 = True
            myFaxOriginalWidth2 = False
            myFaxOriginalWidth3 = False
        End Sub


        ''' <summary>
        ''' フラグ属性
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Get
                ' Uses the same CBool rules as CPageStamp.IsEnable, so empty text throws
                ' InvalidCastException.
                Return CBool(myFaxOriginalWidth1)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", which the case-insensitive Equals above compares like
                ' any other casing of the same word.
                myFaxOriginalWidth1 = Value
            End Set
        End Property

        ''' <summary>
        ''' フラグ属性
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth2() As Boolean
            Get
                ' Reads the second width flag through CBool, with the same parsing rules as the
                ' first.
                Return CBool(myFaxOriginalWidth2)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidth2 = Value
            End Set
        End Property

        ''' <summary>
        ''' フラグ属性
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth3() As Boolean
            Get
                ' Reads the third width flag through CBool, with the same parsing rules as the
                ' first.
                Return CBool(myFaxOriginalWidth3)
            End Get
            Set(ByVal Value As Boolean)
                myFaxOriginalWidth3 = Value
            End Set
        End Property
    End Class

#End Region

#Region " Position Adjust "

    ''' <summary>
    ''' PositionAdjust操作 PositionAdjustの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PositionAdjust")> _
    Public Class CPositionAdjust
        ''' <summary>Horizontal設定値</summary>
        Private myHorizontal As CHorizontal
        ''' <summary>Vertical設定値</summary>
        Private myVertical As CVertical

        ''' <summary>
        ''' Horizontalの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Horizontal() As CHorizontal
            Get
                ' Returns the owned child, so changes made through it affect this adjustment
                ' directly.
                Return myHorizontal
            End Get
            Set(ByVal Value As CHorizontal)
                myHorizontal = Value
            End Set
        End Property

        ''' <summary>
        ''' Verticalの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Vertical() As CVertical
            Get
                Return myVertical
            End Get
            Set(ByVal Value As CVertical)
                myVertical = Value
            End Set
        End Property

        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both children are created here so Copy, Equals and SetDefault can call into them
            ' without checking for Nothing; assigning Nothing through a property later breaks that
            ' rule.
            myHorizontal = New CHorizontal
            myVertical = New CVertical
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CPositionAdjust
            Dim Info As New CPositionAdjust
            With Info
                ' Each child is copied through its own Copy, so the new adjustment shares neither
                ' child object with this one.
                .Horizontal = Me.Horizontal.Copy
                .Vertical = Me.Vertical.Copy
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPositionAdjust) As Boolean
            With objInfo
                ' Delegates to each child's Equals, checking Horizontal first and stopping there
                ' if it differs.
                If Not (Me.Horizontal.Equals(.Horizontal)) Then Return False
                If Not (Me.Vertical.Equals(.Vertical)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 設定值をデフォルトにする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the existing children in place rather than replacing them, so references to
            ' them taken earlier still point to the live, reset objects.
            myHorizontal.SetDefault()
            myVertical.SetDefault()
        End Sub

    End Class

#End Region

#Region " Print Common "

    ''' <summary>
    ''' PrintCommon操作 PrintCommonの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PrintCommon")> _
    Public Class CPrintCommon
        ''' <summary>Copies設定値</summary>
        Private myCopies As String
        ''' <summary>PaperSource設定値</summary>
        Private myPaperSource As String
        ''' <summary>OutputTrayInfo設定値</summary>
        Private myOutputTrayInfo As COutputTrayInfo
        ''' <summary>DuplexMode設定値</summary>
        Private myDuplexMode As String
        ''' <summary>Sort設定値</summary>
        Private mySort As CSort

        ''' <summary>
        ''' Copiesの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Copies() As String
            Get
                ' Copies is kept as text, like the other scalar fields; an empty string means the
                ' value is unset.
                Return myCopies
            End Get
            Set(ByVal Value As String)
                myCopies = Value
            End Set
        End Property

        ''' <summary>
        ''' PaperSourceの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PaperSource() As String
            Get
                Return myPaperSource
            End Get
            Set(ByVal Value As String)
                myPaperSource = Value
            End Set
        End Property

        ''' <summary>
        ''' OutputTrayInfoの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OutputTrayInfo() As COutputTrayInfo
            Get
                ' Returns the owned tray object itself; use Copy for an independent one.
                Return myOutputTrayInfo
            End Get
            Set(ByVal Value As COutputTrayInfo)
                myOutputTrayInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' DuplexModeの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DuplexMode() As String
            Get
                Return myDuplexMode
            End Get
            Set(ByVal Value As String)
                myDuplexMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Sortの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Sort() As CSort
            Get
                Return mySort
            End Get
            Set(ByVal Value As CSort)
                mySort = Value
            End Set
        End Property

        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'パラメータが未設定であることを示すため，文字列に空白を代入する
            myCopies = ""
            ' Empty strings here, and new child objects below, keep every field non-Nothing, which
            ' Equals relies on.
            myPaperSource = ""
            ' The nested objects are created rather than left as Nothing because Copy and Equals
            ' call into them without checks.
            myOutputTrayInfo = New COutputTrayInfo
            myDuplexMode = ""
            mySort = New CSort
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintCommon
            Dim Info As New CPrintCommon
            With Info
                .Copies = Me.Copies
                .PaperSource = Me.PaperSource
                ' OutputTrayInfo and Sort are copied deeply through their own Copy methods; the
                ' text fields only copy immutable string references.
                .OutputTrayInfo = Me.OutputTrayInfo.Copy
                .DuplexMode = Me.DuplexMode
                .Sort = Me.Sort.Copy
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintCommon) As Boolean
            With objInfo
                ' Text fields are compared with ordinal, case-sensitive String.Equals.
                If Not (Me.Copies.Equals(.Copies)) Then Return False
                If Not (Me.PaperSource.Equals(.PaperSource)) Then Return False
                ' Delegates to COutputTrayInfo.Equals, which compares the Auto text and the tray
                ' ID text.
                If Not (Me.OutputTrayInfo.Equals(.OutputTrayInfo)) Then Return False
                If Not (Me.DuplexMode.Equals(.DuplexMode)) Then Return False
                ' Delegates to CSort.Equals, the last check before the method returns True.
                If Not (Me.Sort.Equals(.Sort)) Then Return False
            End With
            Return True
        End Function

    End Class

#End Region

#Region " Print Configuration "

    ''' <summary>
    ''' PrintConfiguration操作 PrintConfigurationの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="PrintConfiguration")> _
    Public Class CPrintConfiguration
        ''' <summary>PrintCommon設定値</summary>
        Private myPrintCommon As CPrintCommon
        ''' <summary>Finishing設定値</summary>
        Private myFinishing As CFinishing
        ''' <summary>TextPrintInfo設定値</summary>
        Private myTextPrintInfo As CTextPrintInfo

        ''' <summary>
        ''' PrintCommonの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintCommon() As CPrintCommon
            Get
                Return myPrintCommon
            End Get
            Set(ByVal Value As CPrintCommon)
                myPrintCommon = Value
            End Set
        End Property

        ''' <summary>
        ''' Finishingの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Finishing() As CFinishing
            Get
                Return myFinishing
            End Get
            Set(ByVal Value As CFinishing)
                myFinishing = Value
            End Set
        End Property

        ''' <summary>
        ''' TextPrintInfoの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TextPrintInfo() As CTextPrintInfo
            Get
                Return myTextPrintInfo
            End Get
            Set(ByVal Value As CTextPrintInfo)
                myTextPrintInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All three sections are created up front, so Copy and Equals can dereference them
            ' directly.
            myPrintCommon = New CPrintCommon
            myFinishing = New CFinishing
            myTextPrintInfo = New CTextPrintInfo
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintConfiguration
            Dim Info As New CPrintConfiguration
            With Info
                ' Each section is copied through its own Copy, so the copy shares none of the
                ' three section objects with this one.
                .PrintCommon = Me.PrintCommon.Copy
                .Finishing = Me.Finishing.Copy
                .TextPrintInfo = Me.TextPrintInfo.Copy
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintConfiguration) As Boolean
            With objInfo
                ' Sections are compared in the order PrintCommon, Finishing, TextPrintInfo,
                ' stopping at the first mismatch.
                If Not (Me.PrintCommon.Equals(.PrintCommon)) Then Return False
                If Not (Me.Finishing.Equals(.Finishing)) Then Return False
                If Not (Me.TextPrintInfo.Equals(.TextPrintInfo)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 設定值をデフォルトにする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Only TextPrintInfo is reset here; PrintCommon and Finishing keep whatever values
            ' they currently hold.
            myTextPrintInfo.SetDefault()
        End Sub

    End Class

#End Region

#Region " Program Page Name "

    ''' <summary>
    ''' ProgramPageNameの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Address.Parameter")> _
    Public Class CProgramPageName
        ''' <summary>Index設定値</summary>
        Private myIndex As String
        ''' <summary>Name設定値</summary>
        Private myName As String
        ''' <summary>編集フラグ</summary>
        Private myEditFlag As EEditFlag
        ''' <summary>Entry設定値</summary>
        Private myEntry As String

        ''' <summary>
        ''' Indexの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                ' Index is kept as text; it starts empty and is cleared by SetDefault only when
                ' _DoInit is True.
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Nameの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Entryの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                ' EditFlag drives IsEntryByFlag, IsEdited and IsError; it is copied by Copy but
                ' not compared by Equals.
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Index and Name start as empty strings, so Equals can call String.Equals on them.
            myIndex = ""
            myName = ""
            ' The Boolean False is stored as the text "False", which IsEntry reads back through
            ' CBool.
            myEntry = False
            ' NotRegistered is not among the flags that IsEntryByFlag, IsEdited or IsError test,
            ' so a new item reports none of those states and IsExist returns False.
            myEditFlag = EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramPageName
            ' The copy carries EditFlag as well, even though Equals does not compare it.
            Dim Info As New CProgramPageName
            With Info
                .Index = Me.Index
                .Name = Me.Name
                .Entry = Me.Entry
                .EditFlag = Me.EditFlag
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageName) As Boolean
            With objInfo
                ' Only Index, Name and the entry state are compared, so two items that differ only
                ' in EditFlag count as equal.
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.Name.Equals(.Name)) Then Return False
                ' The entry state is compared after CBool, so "True" and "true" agree, while text
                ' that CBool cannot read throws InvalidCastException.
                If Not (Me.IsEntry.Equals(.IsEntry)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 設定值をデフォルトにする
        ''' </summary>
        ''' <param name="_DoInit">Index と編集フラグも初期化するか</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the item keeps its Index and edit state and only its content is
            ' cleared; with True it goes back to the constructor's state.
            If _DoInit Then
                myIndex = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            ' Entry and Name are cleared in both modes.
            myEntry = False
            myName = ""
        End Sub

        ''' <summary>
        ''' 編集フラグから登録されているかを判断する
        ''' </summary>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Function IsEntryByFlag() As Boolean
            ' Example: with the flag Modified and Entry "True" the result is True; with the same
            ' flag and Entry "False" it is False. Deleted, and any flag not listed, gives False
            ' whatever Entry holds.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    If IsEntry Then
                        Return True
                    End If
                    Return False
                Case EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集されているかを判断する
        ''' </summary>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Registered does not count as edited; only the three change flags Modified, Appended
            ' and Deleted do.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラーであるかを判断する
        ''' </summary>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error flags count, whatever the values of Entry and Name.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在するかを判断する
        ''' </summary>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' VB's Or evaluates both calls. Example: with OnErrorDuplicate, IsEntryByFlag is False
            ' and IsError is True, so the item exists; with Registered and Entry "False" both are
            ' False and it does not.
            Return IsEntryByFlag() Or IsError()
        End Function

        ''' <summary>
        ''' フラグ属性
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' CBool turns "True" or "False" text in any casing into a Boolean, and throws
                ' InvalidCastException on empty or unreadable text.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False" as text in the Entry field.
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' データをクリアする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only Name is cleared. Index, Entry and EditFlag stay as they are, unlike
            ' SetDefault(False), which also clears Entry.
            Name = ""
        End Sub

    End Class

#End Region

#Region " Program Page Name List "

    ''' <summary>
    ''' ProgramPageNameのリスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Address.Parameter")> _
    Public Class CProgramPageNameList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' インスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 指定位置の要素
        ''' </summary>
        ''' <param name="index">位置</param>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CProgramPageName
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying CollectionBase list.
                Return CType(List(index), CProgramPageName)
            End Get
            Set(ByVal Value As CProgramPageName)
                ' Replaces the element at index in place; the element that was there before is no
                ' longer held by the list.
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CProgramPageName) As Integer
            ' Returns the zero-based position of the new item; CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CProgramPageName) As Integer
            ' List.IndexOf uses Object.Equals, which CProgramPageName does not override, so it
            ' matches by reference: a value-equal copy returns -1.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CProgramPageName)
            ' Items at index and after shift up by one place; index may equal Count to append at
            ' the end.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CProgramPageName)
            ' Matches by reference, like IndexOf; CollectionBase throws ArgumentException when the
            ' item is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CProgramPageName) As Boolean
            ' Also matches by reference, so a Copy of a listed item is not found.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramPageNameList
            ' The new list holds a copy of each item in the same order, so editing the copy never
            ' changes the original items.
            Dim Info As New CProgramPageNameList
            For i As Integer = 0 To Count - 1
                Info.Add(Me(i).Copy())
            Next
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramPageNameList) As Boolean
            ' A Nothing argument gives False rather than an exception.
            If objInfo Is Nothing Then Return False
            ' Lists with different counts return early, which also lets the loop index both lists
            ' with the same i.
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                ' The comparison is by position: [A, B] against [B, A] is unequal even though both
                ' hold the same items. Each pair uses CProgramPageName.Equals, which ignores
                ' EditFlag.
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' エラーの要素があるかを判断する
        ''' </summary>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Returns True at the first item flagged OnError or OnErrorDuplicate; an empty list
            ' gives False.
            For i As Integer = 0 To Count - 1
                If Me(i).IsError() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集された要素があるかを判断する
        ''' </summary>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Returns True at the first item flagged Modified, Appended or Deleted; an empty list
            ' gives False.
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited() Then Return True
            Next
            Return False
        End Function

    End Class

#End Region

#Region " Punch "

    ''' <summary>
    ''' Puch操作 Puchの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Punch")> _
    Public Class CPunch
        ''' <summary>Enable設定值</summary>
        Private myEnable As String
        ''' <summary>Hole設定值</summary>
        Private myHole As String
        ''' <summary>Direction設定值</summary>
        Private myDirection As String

        ''' <summary>
        ''' Enableの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Enable is kept as raw text here, with no Boolean view, so Equals compares it
                ' with exact case.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Holeの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Hole() As String
            Get
                ' Hole is kept as raw text; an empty string means unset.
                Return myHole
            End Get
            Set(ByVal Value As String)
                myHole = Value
            End Set
        End Property
        ''' <summary>
        ''' Directionの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Direction() As String
            Get
                ' Direction is kept as raw text; an empty string means unset.
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'パラメータが未設定であることを示すため，文字列に空白を代入する
            myEnable = ""
            ' The empty defaults keep all three fields non-Nothing, which Equals needs because it
            ' calls String.Equals on each.
            myHole = ""
            myDirection = ""
        End Sub
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CPunch
            ' All fields are immutable strings, so the copy shares no mutable state with this
            ' punch.
            Dim Info As New CPunch
            With Info
                .Enable = Me.Enable
                .Hole = Me.Hole
                .Direction = Me.Direction
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPunch) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison, so "True" and "true" differ here, unlike
                ' CPageStamp.
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.Hole.Equals(.Hole)) Then Return False
                If Not (Me.Direction.Equals(.Direction)) Then Return False
            End With
            Return True
        End Function
    End Class

#End Region

#Region " Refer Licence "

    ''' <summary>
    ''' 参照ライセンス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ReferLicence")> _
    Public Class CReferLicence
        ''' <summary>参照ライセンス[操作権種別]を設定 </summary>
        Public Const ComUseReferLicenceLevel As String = "Level"

        ''' <summary>参照ライセンス[参照グループ No.(1-10)]を設定</summary>
        Public Const ComUseReferLicenceGroup As String = "Group"

        ''' <summary>参照ライセンス[参照グループ No.(1-10)]のデフォルト値</summary>
        Public Const ComReferGroupNoDef As String = "1"

        ''' <summary>参照ライセンス[操作権種別]のデフォルト値</summary>
        Public Const ComReferPossibleLevelDef As String = "0"

        ''' <summary> 参照ライセンス    </summary>
        Private myUseReferLicence As String
        ''' <summary> 参照ライセンス[参照グループ No.(1-10)]</summary>
        Private myReferGroupNo As String
        ''' <summary> [操作権種別]   </summary>
        Private myReferPossibleLevel As String

        ''' <summary> 参照ライセンス    </summary>
        Public Property UseReferLicence() As String
            Get
                ' The constants suggest UseReferLicence holds either ComUseReferLicenceLevel or
                ' ComUseReferLicenceGroup; the setter stores any text unchecked.
                Return myUseReferLicence
            End Get
            Set(ByVal Value As String)
                myUseReferLicence = Value
            End Set
        End Property

        ''' <summary> 参照ライセンス[参照グループ No.(1-10)]</summary>
        Public Property ReferGroupNo() As String
            Get
                ' The group number is kept as text, defaulting to "1".
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property

        ''' <summary> [操作権種別]   </summary>
        Public Property ReferPossibleLevel() As String
            Get
                ' The level is kept as text, defaulting to "0".
                Return myReferPossibleLevel
            End Get
            Set(ByVal Value As String)
                myReferPossibleLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The constructor and SetDefault assign the same three constants, so a reset instance
            ' Equals a new one.
            myUseReferLicence = ComUseReferLicenceLevel
            myReferGroupNo = ComReferGroupNoDef
            myReferPossibleLevel = ComReferPossibleLevelDef

        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CReferLicence
            ' Three immutable strings are copied, so the copy is fully independent of this
            ' instance.
            Dim Info As New CReferLicence
            With Info
                .UseReferLicence = Me.UseReferLicence
                .ReferGroupNo = Me.ReferGroupNo
                .ReferPossibleLevel = Me.ReferPossibleLevel
            End With
            Return Info
        End Function


        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CReferLicence) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparisons, stopping at the first field that differs.
                If Not (Me.UseReferLicence.Equals(.UseReferLicence)) Then Return False
                If Not (Me.ReferGroupNo.Equals(.ReferGroupNo)) Then Return False
                If Not (Me.ReferPossibleLevel.Equals(.ReferPossibleLevel)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 設定值をデフォルトにする
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Same values as the constructor, which gives Level mode, group "1" and level "0".
            myUseReferLicence = ComUseReferLicenceLevel
            myReferGroupNo = ComReferGroupNoDef
            myReferPossibleLevel = ComReferPossibleLevelDef
        End Sub



    End Class

#End Region

#Region " Repeat "

    ''' <summary>
    ''' Repeat操作 Repeatの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Address.Parameter")> _
    Public Class CRepeat
        ''' <summary>Enable設定値</summary>
        Private myEnable As String
        ''' <summary>FullPaperSize設定値</summary>
        Private myFullPaperSize As String
        ''' <summary>FixedRepeat設定値</summary>
        Private myFixedRepeat As String
        ''' <summary>Width設定値</summary>
        Private myWidth As String
        ''' <summary>Space設定値</summary>
        Private mySpace As String

        ''' <summary>
        ''' Enableの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Enable is kept as raw text with no Boolean view, so Equals compares it with
                ' exact case.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' FullPaperSizeの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FullPaperSize() As String
            Get
                ' FullPaperSize is kept as raw text; an empty string means unset.
                Return myFullPaperSize
            End Get
            Set(ByVal Value As String)
                myFullPaperSize = Value
            End Set
        End Property

        ''' <summary>
        ''' FixedRepeatの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FixedRepeat() As String
            Get
                ' FixedRepeat is kept as raw text; an empty string means unset.
                Return myFixedRepeat
            End Get
            Set(ByVal Value As String)
                myFixedRepeat = Value
            End Set
        End Property

        ''' <summary>
        ''' Widthの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Width() As String
            Get
                ' Width is kept as raw text and is not parsed as a number anywhere in this class.
                Return myWidth
            End Get
            Set(ByVal Value As String)
                myWidth = Value
            End Set
        End Property

        ''' <summary>
        ''' Spaceの属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Space() As String
            Get
                ' Space is kept as raw text and is not parsed as a number anywhere in this class.
                Return mySpace
            End Get
            Set(ByVal Value As String)
                mySpace = Value
            End Set
        End Property

        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'パラメータが未設定であることを示すため，文字列に空白を代入する
            myEnable = ""
            ' All five fields start empty so that Equals can call String.Equals on each of them.
            myFullPaperSize = ""
            myFixedRepeat = ""
            myWidth = ""
            mySpace = ""
        End Sub
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CRepeat
            ' Five immutable strings are copied, so the copy is independent of this instance.
            Dim Info As New CRepeat
            With Info
                .Enable = Me.Enable
                .FullPaperSize = Me.FullPaperSize
                .FixedRepeat = Me.FixedRepeat
                .Width = Me.Width
                .Space = Me.Space
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRepeat) As Boolean
            With objInfo
                ' Fields are compared in declaration order with ordinal, case-sensitive
                ' String.Equals.
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.FullPaperSize.Equals(.FullPaperSize)) Then Return False
                If Not (Me.FixedRepeat.Equals(.FixedRepeat)) Then Return False
                If Not (Me.Width.Equals(.Width)) Then Return False
                If Not (Me.Space.Equals(.Space)) Then Return False
            End With
            Return True
        End Function
    End Class

#End Region

#Region " Resolution "

    ''' <summary>
    ''' Resolution操作 Resolutionの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Resolution")> _
    Public Class CResolution

        '---------------------------------------------------------------------------------'
        ' Consts
        '----------------------------------------------------------------------------------
        ''' <summary>受信原稿解像度[Normal原稿密度]を設定 </summary>
        Public Const FaxType_Normal As String = "Normal"
        ''' <summary>受信原稿解像度[Fine原稿密度]を設定 </summary>
        Public Const FaxType_Fine As String = "Fine"
        ''' <summary>受信原稿解像度[SemiSuperFine原稿密度]を設定 </summary>
        Public Const FaxType_SemiSuperFine As String = "SemiSuperFine"
        ''' <summary>受信原稿解像度[SuperFine原稿密度]を設定 </summary>
        Public Const FaxType_SuperFine As String = "SuperFine"
        ''' <summary>受信原稿解像度[UltraSuperFine原稿密度]を設定 </summary>
        Public Const FaxType_UltraSuperFine As String = "UltraSuperFine"
        ''' <summary> 読取原稿解像度値("Dpi200x100")</summary>
        Public Const ScanType_Dpi_200_100 As String = "Dpi200x100"
        ''' <summary> 読取原稿解像度値("Dpi200x200")</summary>
        Public Const ScanType_Dpi_200_200 As String = "Dpi200x200"
        ''' <summary> 読取原稿解像度値("Dpi300x300")</summary>
        Public Const ScanType_Dpi_300_300 As String = "Dpi300x300"
        ''' <summary> 読取原稿解像度値("Dpi400x400")</summary>
        Public Const ScanType_Dpi_400_400 As String = "Dpi400x400"
        ''' <summary> 読取原稿解像度値("Dpi600x600")</summary>
        Public Const ScanType_Dpi_600_600 As String = "Dpi600x600"
        ''' <summary> 読取原稿解像度にその他が選択された場合のデフォルト値("Other")</summary>
        Public Const ScanType_Other As String = "Other"

        ''' <summary> 読取原稿解像度 </summary>
        Private myDpi As CDpi
        ''' <summary> 読取原稿解像度 </summary>
        Private myType As String


        ''' <summary> 読取原稿解像度 </summary>
        Public Property Dpi() As CDpi
            Get
                ' Returns the owned CDpi itself, so changes made through it affect this
                ' resolution.
                Return myDpi
            End Get
            Set(ByVal Value As CDpi)
                myDpi = Value
            End Set
        End Property

        ''' <summary> 読取原稿解像度 </summary>
        Public Property Type() As String
            Get
                ' Type is a plain string; both the FaxType and ScanType constants are defined in
                ' this class, and the setter accepts any text.
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property


        ''' <summary>
        ''' パラメータのデフォルト値とインスタンスを初期化する
        ''' </summary>
        Public Sub New()
            '読取原稿解像度のインスタンスを生成
            myDpi = New CDpi
            myType = ScanType_Dpi_200_100 'デフォルト値設定 200x100
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        Public Function Copy() As CResolution
            Dim Info As New CResolution
            With Info
                ' Dpi is copied through its own Copy, so the new resolution does not share the
                ' CDpi object.
                .Dpi = Me.Dpi.Copy
                .Type = Me.Type
            End With

            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CResolution) As Boolean

            With objInfo
                ' Delegates to CDpi.Equals before comparing Type; a Nothing argument or a Nothing
                ' Dpi throws NullReferenceException.
                If Not (Me.Dpi.Equals(.Dpi)) Then Return False

                ' Ordinal, case-sensitive comparison, so "dpi200x100" does not match
                ' ScanType_Dpi_200_100.
                If Not (Me.Type.Equals(.Type)) Then Return False
            End With

            ' Reached only when both the Dpi object and the Type text matched.
            Return True
        End Function

        ''' <summary>
        ''' 設定值をデフォルトにする
        ''' </summary>
        Public Sub SetDefault()
            '読取原稿解像度のインスタンスを初期化
            myDpi.SetDefault()
            myType = ScanType_Dpi_200_200 'デフォルト値設定 200x200

        End Sub


    End Class

#End Region

End Namespace
