' Describes a date stamp setting: whether it is enabled and whether it applies only to the first
' page, the date and time formats, the character size, point and type, a position with a nested
' fine adjustment, and a color. All values are XML-serializable strings, and the constants list
' the recognized text for each group. The two flag fields also have Boolean views that are
' excluded from XML. Copy builds an independent copy that includes the nested adjustment, Equals
' checks fields in order and stops at the first difference, and SetDefault resets most fields in
' place.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CDateStamp

        Public Const ComDateType1 As String = "Date1"
        Public Const ComDateType2 As String = "Date2"
        Public Const ComDateType3 As String = "Date3"
        Public Const ComDateType4 As String = "Date4"
        Public Const ComDateType5 As String = "Date5"

        Public Const ComTimeTypeOff As String = "Off"
        Public Const ComTimeType1 As String = "Time1"
        Public Const ComTimeType2 As String = "Time2"

        Public Const ComCharacterSizePoint8 As String = "Point8"
        Public Const ComCharacterSizePoint10 As String = "Point10"
        Public Const ComCharacterSizePoint12 As String = "Point12"
        Public Const ComCharacterSizePoint14 As String = "Point14"

        Public Const ComPositionLeftTop As String = "LeftTop"
        Public Const ComPositionCenterTop As String = "CenterTop"
        Public Const ComPositionRightTop As String = "RightTop"
        Public Const ComPositionLeftCenter As String = "LeftCenter"
        Public Const ComPositionCenterCenter As String = "CenterCenter"
        Public Const ComPositionRightCenter As String = "RightCenter"
        Public Const ComPositionLeftBottom As String = "LeftBottom"
        Public Const ComPositionCenterBottom As String = "CenterBottom"
        Public Const ComPositionRightBottom As String = "RightBottom"

        Public Const ComColorRed As String = "Red"
        Public Const ComColorBlue As String = "Blue"
        Public Const ComColorGreen As String = "Green"
        Public Const ComColorYellow As String = "Yellow"
        Public Const ComColorCyan As String = "Cyan"
        Public Const ComColorMagenta As String = "Magenta"
        Public Const ComColorBlack As String = "Black"

        '// ADD 2011/12/15 for V3.5 --S
        Public Const CHARACTERTYPE_SERIF As String = "Serif"
        Public Const CHARACTERTYPE_SUNSERIF As String = "SunSerif"
        '// ADD 2011/12/15 for V3.5 --E

        Private myEnable As String                 ' Enable
        Private myOnly1stPage As String            ' Only1stPage
        Private myDateType As String               ' DateType
        Private myTimeType As String               ' TimeType
        Private myCharacterSize As String          ' CharacterSize
        Private myCharacterPoint As String         ' CharacterPoint
        Private myCharacterType As String          ' CharacterType
        Private myPosition As String               ' Position
        ''' <summary>
        ''' Owned per instance: Copy clones it and SetDefault resets it in place, so it must not be
        ''' Nothing when either of them runs.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust ' PositionAdjust
        Private myColor As String                  ' Color

        Public Sub New()
            ' CStr(False) stores "False", the form that CBool reads back in IsEnable and
            ' IsEnableOnly1stPage. Text that CBool cannot parse makes those properties throw
            ' InvalidCastException.
            myEnable = CStr(False)
            myOnly1stPage = CStr(False)
            myDateType = ComDateType1
            myTimeType = ComTimeTypeOff
            myCharacterPoint = ComCharacterSizePoint10
            myPosition = ComPositionLeftTop
            myColor = ComColorBlack

            ' Starting from "" rather than Nothing lets Equals call CharacterSize.Equals on a new
            ' instance without a NullReferenceException.
            myCharacterSize = ""
            myCharacterType = CHARACTERTYPE_SERIF
            myPositionAdjust = New CPositionAdjust
        End Sub

        ''' <summary>
        ''' String fields are assigned directly because strings cannot change in place. Only
        ''' PositionAdjust goes through its own Copy, so the result shares no mutable object with
        ''' this one.
        ''' </summary>
        Public Function Copy() As CDateStamp
            Dim cInfo As New CDateStamp

            With cInfo
                .Enable = Enable                          ' Enable
                .Only1stPage = Only1stPage                ' Only1stPage
                .DateType = DateType                      ' DateType
                .TimeType = TimeType                      ' TimeType
                .CharacterSize = CharacterSize            ' CharacterSize
                .CharacterPoint = CharacterPoint          ' CharacterPoint
                '//ADD for V2.3
                .CharacterType = CharacterType            ' CharacterType
                '//ADD for V2.3
                .Position = Position                      ' Position
                .PositionAdjust = PositionAdjust.Copy()   ' PositionAdjust
                .Color = Color                            ' Color
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' Enable and Only1stPage are compared as Booleans through CBool, so "true" matches "True",
        ''' while the remaining strings compare exact, case-sensitive text. For example, two stamps
        ''' that differ only in Position, LeftTop against RightTop, return False at the Position
        ''' test without reaching PositionAdjust or Color. A Nothing argument or string field throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDateStamp) As Boolean
            With objInfo
                If (IsEnable.Equals(.IsEnable) = False) Then                    ' Enable
                    Return False
                ElseIf (IsEnableOnly1stPage.Equals(.IsEnableOnly1stPage) = False) Then ' Only1stPage
                    Return False
                ElseIf (DateType.Equals(.DateType) = False) Then                ' DateType
                    Return False
                ElseIf (TimeType.Equals(.TimeType) = False) Then                ' TimeType
                    Return False
                ElseIf (CharacterSize.Equals(.CharacterSize) = False) Then      ' CharacterSize
                    Return False
                ElseIf (CharacterPoint.Equals(.CharacterPoint) = False) Then    ' CharacterPoint
                    Return False
                ElseIf (CharacterType.Equals(.CharacterType) = False) Then      ' CharacterType
                    Return False
                ElseIf (Position.Equals(.Position) = False) Then                ' Position
                    Return False
                ElseIf (PositionAdjust.Equals(.PositionAdjust) = False) Then    ' PositionAdjust
                    Return False
                ElseIf (Color.Equals(.Color) = False) Then                      ' Color
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        ''' <summary>
        ''' Unlike the constructor, this leaves CharacterSize as it was. It also resets
        ''' PositionAdjust in place instead of creating a new one, so a caller holding that
        ''' adjustment object sees it reset.
        ''' </summary>
        Public Sub SetDefault()

            myEnable = CStr(False)
            myOnly1stPage = CStr(False)
            myDateType = ComDateType1
            myTimeType = ComTimeTypeOff
            myCharacterPoint = ComCharacterSizePoint10
            myCharacterType = CHARACTERTYPE_SERIF
            myPosition = ComPositionLeftTop
            myColor = ComColorBlack

            myPositionAdjust.SetDefault()
        End Sub

#Region "プロパティ"
        ''' <summary>
        ''' Serialized as text; IsEnable gives the Boolean view of the same field.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Only1stPage() As String
            Get
                Return myOnly1stPage
            End Get
            Set(ByVal value As String)
                myOnly1stPage = value
            End Set
        End Property

        ''' <summary>
        ''' No check against the Date constants happens here, so any text is stored and later
        ''' compared as it is.
        ''' </summary>
        Public Property DateType() As String
            Get
                Return myDateType
            End Get
            Set(ByVal value As String)
                myDateType = value
            End Set
        End Property

        Public Property TimeType() As String
            Get
                Return myTimeType
            End Get
            Set(ByVal value As String)
                myTimeType = value
            End Set
        End Property

        Public Property CharacterSize() As String
            Get
                Return myCharacterSize
            End Get
            Set(ByVal value As String)
                myCharacterSize = value
            End Set
        End Property

        Public Property CharacterPoint() As String
            Get
                Return myCharacterPoint
            End Get
            Set(ByVal value As String)
                myCharacterPoint = value
            End Set
        End Property

        '//ADD for V2.3
        Public Property CharacterType() As String
            Get
                Return myCharacterType
            End Get
            Set(ByVal value As String)
                myCharacterType = value
            End Set
        End Property
        '//ADD for V2.3

        Public Property Position() As String
            Get
                Return myPosition
            End Get
            Set(ByVal value As String)
                myPosition = value
            End Set
        End Property

        ''' <summary>
        ''' Setting Nothing here makes Copy, Equals and SetDefault throw when they reach this field.
        ''' </summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                myPositionAdjust = value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

#End Region

#Region "XMLシリアライズ用内部プロパティ"
        ''' <summary>
        ''' Excluded from XML so the field is serialized only once, as the Enable text. CBool
        ''' accepts "True" or "False" in any case and also numeric text, so "1" gives True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) stores "True", matching the form the constructor writes.
                myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableOnly1stPage() As Boolean
            Get
                ' Uses the same conversion as IsEnable, applied to the Only1stPage field.
                Return CBool(myOnly1stPage)
            End Get
            Set(ByVal value As Boolean)
                myOnly1stPage = CStr(value)
            End Set
        End Property

#End Region

    End Class

End Namespace
