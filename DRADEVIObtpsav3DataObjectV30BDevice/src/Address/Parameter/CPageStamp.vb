' Describes a page stamp as strings serialized by XmlSerializer: an enable flag, stamp type, start
' page and chapter, position with a nested CPositionAdjust, three insertion rules, color,
' character size and typeface. The public constants give the accepted spellings, and both the
' constructor and SetDefault fill every field from them. Copy returns a new object whose
' PositionAdjust comes from CPositionAdjust.Copy, so editing the copy's adjustment leaves the
' original alone. Equals reads the enable flag through the Boolean IsEnable wrapper and compares
' every other field as exact, case-sensitive text.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CPageStamp

        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Holds Boolean text, "False" by default via CStr(False). IsEnable converts it both ways,
        ''' and Equals compares that converted value rather than this text.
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
        ''' StampType
        ''' </summary>
        Private myType As String
        ''' <summary>
        ''' Defaults to ComDatePage1 ("Page1"). The setter does no checking, so any text is kept and
        ''' serialized as given.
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
        ''' ComStartPage
        ''' </summary>
        Private myStartPage As String
        ''' <summary>
        ''' A page number kept as text, "1" by default. Nothing here parses or range-checks it, and
        ''' Equals compares text, so "1" and "01" are different values.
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
        ''' ComStartChapter
        ''' </summary>
        Private myStartChapter As String
        Public Property StartChapter() As String
            Get
                Return myStartChapter
            End Get
            Set(ByVal Value As String)
                myStartChapter = Value
            End Set
        End Property

        ''' <summary>
        ''' Position
        ''' </summary>
        Private myPosition As String
        ''' <summary>
        ''' Takes one of the nine ComPosition values and defaults to CenterBottom. Any other text is
        ''' accepted unchecked.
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
        ''' PositionAdjust
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust
        ''' <summary>
        ''' A nested object owned by this stamp. Copy, Equals and SetDefault all call into it, so
        ''' assigning Nothing makes each of them raise NullReferenceException.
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
        ''' StampCover
        ''' </summary>
        Private myStampCover As String
        ''' <summary>
        ''' Defaults to ComStampCoverOn. The constants offer On, FrontOff and None.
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
        ''' StampCopyInsert
        ''' </summary>
        Private myStampCopyInsert As String
        ''' <summary>
        ''' StampCopyInsert and StampBlankPageInsert both use On, Off or Skip and default to On.
        ''' Their constant sets have identical text, so a value written with one set compares equal
        ''' under the other.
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
        ''' StampBlankPageInsert
        ''' </summary>
        Private myStampBlankPageInsert As String
        Public Property StampBlankPageInsert() As String
            Get
                Return myStampBlankPageInsert
            End Get
            Set(ByVal Value As String)
                myStampBlankPageInsert = Value
            End Set
        End Property

        ''' <summary>
        ''' Color
        ''' </summary>
        Private myColor As String
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        ''' <summary>
        ''' CharacterSize
        ''' </summary>
        Private myCharacterPoint As String
        ''' <summary>
        ''' Holds a ComCharacterSize value from Point8 to Point14, with Point10 as the default.
        ''' </summary>
        Public Property CharacterPoint() As String
            Get
                Return myCharacterPoint
            End Get
            Set(ByVal Value As String)
                myCharacterPoint = Value
            End Set
        End Property

        ''' <summary>
        ''' CharacterType
        ''' </summary>
        Private myCharacterType As String
        ''' <summary>
        ''' Defaults to CHARACTERTYPE_SERIF. The XML carries the exact spelling of these constants,
        ''' so editing a constant changes what is written and what compares equal.
        ''' </summary>
        Public Property CharacterType() As String
            Get
                Return myCharacterType
            End Get
            Set(ByVal Value As String)
                myCharacterType = Value
            End Set
        End Property

        ''' <summary>
        ''' These strings are what the properties hold and what XmlSerializer writes. Equals is
        ''' case-sensitive for every field except Enable, so a value must match these spellings
        ''' letter for letter to count as equal.
        ''' </summary>
        Public Const ComDatePage1 As String = "Page1"
        Public Const ComDatePage2 As String = "Page2"
        Public Const ComDatePage3 As String = "Page3"
        Public Const ComDatePage4 As String = "Page4"
        Public Const ComDatePage5 As String = "Page5"
        Public Const ComPositionLeftTop As String = "LeftTop"
        Public Const ComPositionCenterTop As String = "CenterTop"
        Public Const ComPositionRightTop As String = "RightTop"
        Public Const ComPositionLeftCenter As String = "LeftCenter"
        Public Const ComPositionCenterCenter As String = "CenterCenter"
        Public Const ComPositionRightCenter As String = "RightCenter"
        Public Const ComPositionLeftBottom As String = "LeftBottom"
        Public Const ComPositionCenterBottom As String = "CenterBottom"
        Public Const ComPositionRightBottom As String = "RightBottom"
        Public Const ComStampCoverOn As String = "On"
        Public Const ComStampCoverFrontOff As String = "FrontOff"
        Public Const ComStampCoverNone As String = "None"
        Public Const ComStampCopyInsertOn As String = "On"
        Public Const ComStampCopyInsertOff As String = "Off"
        Public Const ComStampCopyInsertSkip As String = "Skip"
        Public Const ComStampBlankPageInsertOn As String = "On"
        Public Const ComStampBlankPageInsertOff As String = "Off"
        Public Const ComStampBlankPageInsertSkip As String = "Skip"
        Public Const ComColorRed As String = "Red"
        Public Const ComColorBlue As String = "Blue"
        Public Const ComColorGreen As String = "Green"
        Public Const ComColorYellow As String = "Yellow"
        Public Const ComColorCyan As String = "Cyan"
        Public Const ComColorMagenta As String = "Magenta"
        Public Const ComColorBlack As String = "Black"
        Public Const ComCharacterSizePoint8 As String = "Point8"
        Public Const ComCharacterSizePoint10 As String = "Point10"
        Public Const ComCharacterSizePoint12 As String = "Point12"
        Public Const ComCharacterSizePoint14 As String = "Point14"
        Public Const CHARACTERTYPE_SERIF As String = "Serif"
        Public Const CHARACTERTYPE_SUNSERIF As String = "SunSerif"

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            ' Sets the same values that SetDefault repeats, so the two must change together.
            ' CStr(False) yields "False", which IsEnable reads back with CBool.
            myEnable = CStr(False)
            myType = ComDatePage1
            myStartPage = "1"
            myStartChapter = "1"
            myPosition = ComPositionCenterBottom
            ' A fresh CPositionAdjust gives each stamp its own adjustment object; SetDefault and
            ' Copy rely on it being non-Nothing.
            myPositionAdjust = New CPositionAdjust
            myStampCover = ComStampCoverOn
            myStampCopyInsert = ComStampCopyInsertOn
            myStampBlankPageInsert = ComStampBlankPageInsertOn
            myColor = ComColorBlack
            myCharacterPoint = ComCharacterSizePoint10
            myCharacterType = CHARACTERTYPE_SERIF
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CPageStamp
            ' Strings are immutable, so assigning them shares nothing that can change. Only
            ' PositionAdjust is a mutable object, and it goes through its own Copy.
            Dim obj As New CPageStamp
            With obj
                .Enable = Enable
                .Type = Type
                .StartPage = StartPage
                .StartChapter = StartChapter
                .Position = Position
                .PositionAdjust = PositionAdjust.Copy
                .StampCover = StampCover
                .StampCopyInsert = StampCopyInsert
                .StampBlankPageInsert = StampBlankPageInsert
                .Color = Color
                .CharacterPoint = CharacterPoint
                .CharacterType = CharacterType
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CPageStamp) As Boolean
            ' Fields are checked in order and the first mismatch returns False. A Nothing
            ' argument, or a Nothing string on this instance, raises NullReferenceException.
            With objInfo
                ' Compares Booleans, not text, so Enable "true" on one side and "True" on the
                ' other match. Text CBool cannot convert, such as "yes", raises
                ' InvalidCastException on either side.
                If Not IsEnable.Equals(.IsEnable) Then
                    Return False
                End If
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not StartPage.Equals(.StartPage) Then
                    Return False
                End If
                If Not StartChapter.Equals(.StartChapter) Then
                    Return False
                End If
                If Not Position.Equals(.Position) Then
                    Return False
                End If
                ' Uses CPositionAdjust.Equals, which checks Horizontal and then Vertical.
                If Not PositionAdjust.Equals(.PositionAdjust) Then
                    Return False
                End If
                If Not StampCover.Equals(.StampCover) Then
                    Return False
                End If
                If Not StampCopyInsert.Equals(.StampCopyInsert) Then
                    Return False
                End If
                If Not StampBlankPageInsert.Equals(.StampBlankPageInsert) Then
                    Return False
                End If
                If Not Color.Equals(.Color) Then
                    Return False
                End If
                If Not CharacterPoint.Equals(.CharacterPoint) Then
                    Return False
                End If
                If Not CharacterType.Equals(.CharacterType) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub SetDefault()

            ' Resets this instance in place, unlike New, so every reference to this stamp sees the
            ' defaults.
            myEnable = CStr(False)
            myType = ComDatePage1
            myStartPage = "1"
            myStartChapter = "1"
            myPosition = ComPositionCenterBottom
            ' Resets the existing adjustment object instead of replacing it, so a caller holding
            ' the PositionAdjust reference sees the reset. A Nothing PositionAdjust raises
            ' NullReferenceException here.
            myPositionAdjust.SetDefault()
            myStampCover = ComStampCoverOn
            myStampCopyInsert = ComStampCopyInsertOn
            myStampBlankPageInsert = ComStampBlankPageInsertOn
            myColor = ComColorBlack
            myCharacterPoint = ComCharacterSizePoint10
            myCharacterType = CHARACTERTYPE_SERIF

        End Sub

    #Region "中間情報"

    #Region "Enableフラグ中間情報"
        ''' <summary>
        ''' Enableフラグ中間情報
        ''' </summary>
        ''' <returns>Enableフラグ</returns>
        ''' <remarks>Enableフラグ中間情報</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' XmlIgnore keeps this Boolean view out of the XML, so only the Enable text is
                ' written. Example: Enable = "true" reads back here as True.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores CStr(Value), so the text is normalized to "True" or "False" whatever
                ' spelling Enable held before.
                myEnable = CStr(Value)
            End Set
        End Property
    #End Region
    #End Region
    End Class
End Namespace
