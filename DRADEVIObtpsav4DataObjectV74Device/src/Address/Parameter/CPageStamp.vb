' Holds the page-stamp settings of a print job as strings so XmlSerializer writes them as text,
' with the Com* and CHARACTERTYPE_* constants supplying the default tokens. The field initializers
' and SetDefault assign the same values, so a new instance and a reset one hold identical
' settings. Copy builds a new instance field by field and hands the nested position adjustment to
' CPositionAdjust.Copy. Equals walks the fields in order, returns False at the first difference
' and uses CPositionAdjust.Equals for the nested part. IsEnable is a Boolean view over the Enable
' string and is left out of the XML.
Option Explicit On
Option Strict On


Namespace Address.Parameter
    ''' <summary>
    ''' ページスタンプ情報クラス
    ''' </summary>
    ''' <remarks>
    ''' inf_Device_Parameter_User_Printer_PDLJobPageStampConditionに対応
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CPageStamp

#Region "Membars"

        ''' <summary>
        ''' Stored as the text CStr(False), which is "False", so IsEnable can turn it back into a
        ''' Boolean with CBool.
        ''' </summary>
        Private myEnable As String = CStr(False)
        Private myType As String = ComDatePage1
        Private myStartPage As String = "1"
        Private myStartChapter As String = "1"
        Private myPosition As String = ComPositionCenterBottom
        ''' <summary>
        ''' Created with the instance so Copy, Equals and SetDefault can call into it on a new
        ''' object without any setup.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust = New CPositionAdjust()
        Private myStampCover As String = ComStampCoverOn
        Private myStampCopyInsert As String = ComStampCopyInsertOn
        Private myStampBlankPageInsert As String = ComStampBlankPageInsertOn
        Private myColor As String = ComColorBlack
        Private myCharacterPoint As String = ComCharacterSizePoint10
        ''' <summary>
        ''' Each default in this region must stay equal to the value SetDefault assigns, or a reset
        ''' instance would no longer compare equal to a new one.
        ''' </summary>
        Private myCharacterType As String = CHARACTERTYPE_SERIF

#End Region


#Region "Const"
        ''' <summary>
        ''' Stamp type tokens; only ComDatePage1 is used as a default in this class, and the Type
        ''' setter accepts any string without checking it against this list.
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

        ''' <summary>
        ''' The three insert-mode groups share the literal "On", so a field compared against another
        ''' group's On constant still matches.
        ''' </summary>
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

#End Region


#Region "Property"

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

        Public Property StartPage() As String
            Get
                Return myStartPage
            End Get
            Set(ByVal Value As String)
                myStartPage = Value
            End Set
        End Property

        Public Property StartChapter() As String
            Get
                Return myStartChapter
            End Get
            Set(ByVal Value As String)
                myStartChapter = Value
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

        ''' <summary>
        ''' The setter stores the reference it is given, so two instances can share one
        ''' CPositionAdjust and SetDefault on either resets it for both; Nothing here makes Copy,
        ''' Equals and SetDefault throw NullReferenceException.
        ''' </summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property

        Public Property StampCover() As String
            Get
                Return myStampCover
            End Get
            Set(ByVal Value As String)
                myStampCover = Value
            End Set
        End Property

        Public Property StampCopyInsert() As String
            Get
                Return myStampCopyInsert
            End Get
            Set(ByVal Value As String)
                myStampCopyInsert = Value
            End Set
        End Property

        Public Property StampBlankPageInsert() As String
            Get
                Return myStampBlankPageInsert
            End Get
            Set(ByVal Value As String)
                myStampBlankPageInsert = Value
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

        Public Property CharacterPoint() As String
            Get
                Return myCharacterPoint
            End Get
            Set(ByVal Value As String)
                myCharacterPoint = Value
            End Set
        End Property

        Public Property CharacterType() As String
            Get
                Return myCharacterType
            End Get
            Set(ByVal Value As String)
                myCharacterType = Value
            End Set
        End Property


#End Region


#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Method"

        '''<summary>
        '''クラス内容コピー
        '''</summary>
        '''<returns>コピーされたインスタンス</returns>
        Public Function Copy() As CPageStamp
            ' String fields are assigned directly since strings are immutable; only PositionAdjust
            ' needs its own Copy so the two instances do not share a mutable object.
            Dim objInf As New CPageStamp
            With objInf
                .Enable = Enable
                .Type = Type
                .StartPage = StartPage
                .StartChapter = StartChapter
                .Position = Position
                .PositionAdjust = PositionAdjust.Copy()
                .StampCover = StampCover
                .StampCopyInsert = StampCopyInsert
                .StampBlankPageInsert = StampBlankPageInsert
                .Color = Color
                .CharacterPoint = CharacterPoint
                .CharacterType = CharacterType
            End With
            Return objInf
        End Function

        '''<summary>
        '''クラス内容比較
        '''</summary>
        '''<param name="objInfo">比較対象のクラス</param>
        '''<returns>判定結果(True:一致、False:不一致)</returns>
        Public Overloads Function Equals(ByVal objInfo As CPageStamp) As Boolean
            ' A Nothing objInfo fails with NullReferenceException at the first member access. The
            ' string fields use String.Equals, which is ordinal and case-sensitive, so "Black" and
            ' "black" differ.
            With objInfo
                ' Enable is compared through IsEnable, so spellings CBool reads alike, such as
                ' "True" and "true", count as equal, while text CBool cannot read throws
                ' InvalidCastException.
                If Not Me.IsEnable.Equals(.IsEnable) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.StartPage.Equals(.StartPage) Then Return False
                If Not Me.StartChapter.Equals(.StartChapter) Then Return False
                If Not Me.Position.Equals(.Position) Then Return False
                ' Resolves to the CPositionAdjust overload because the argument is typed as
                ' CPositionAdjust, so the nested parts are compared value by value rather than by
                ' reference.
                If Not Me.PositionAdjust.Equals(.PositionAdjust) Then Return False
                If Not Me.StampCover.Equals(.StampCover) Then Return False
                If Not Me.StampCopyInsert.Equals(.StampCopyInsert) Then Return False
                If Not Me.StampBlankPageInsert.Equals(.StampBlankPageInsert) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
                If Not Me.CharacterPoint.Equals(.CharacterPoint) Then Return False
                If Not Me.CharacterType.Equals(.CharacterType) Then Return False
            End With
            Return True
        End Function

        '''<summary>
        '''初期値設定
        '''</summary>
        Public Sub SetDefault()
            ' Writes the fields directly, bypassing the property setters, with the same values as
            ' the field initializers.
            myEnable = CStr(False)
            myType = ComDatePage1
            myStartPage = "1"
            myStartChapter = "1"
            myPosition = ComPositionCenterBottom
            ' Resets the existing CPositionAdjust in place rather than creating a new one, so any
            ' other holder of this object sees the reset too.
            myPositionAdjust.SetDefault()
            myStampCover = ComStampCoverOn
            myStampCopyInsert = ComStampCopyInsertOn
            myStampBlankPageInsert = ComStampBlankPageInsertOn
            myColor = ComColorBlack
            myCharacterPoint = ComCharacterSizePoint10
            myCharacterType = CHARACTERTYPE_SERIF
        End Sub

        ''' <summary>
        ''' Not serialized; the XML carries only the Enable string. Example: setting IsEnable = True
        ''' stores "True", and reading it back gives CBool("True") = True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
#End Region

    End Class
End Namespace
