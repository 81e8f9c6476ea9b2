' Describes a printed date stamp: whether it is on, whether only the first page gets it, the date
' and time formats, the character size, point and type, the page position, a position adjustment
' and the colour. Every setting except the adjustment is held as text, so the XML serializer
' writes it as a plain element. The two on/off settings store Boolean text and are also exposed as
' Boolean properties marked XmlIgnore. The constructor and SetDefault fill in the constants
' declared here, Copy duplicates everything including a fresh adjustment, and Equals compares
' field by field, delegating the adjustment to CPositionAdjust.Equals.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 日付出力情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CDateStamp

    #Region "Fields"
        ''' <summary>日付印刷機能の使用状態</summary>
        Private myEnable As String
        ''' <summary>1ページ目のみ印刷</summary>
        Private myOnly1stPage As String
        ''' <summary>日付タイプ</summary>
        Private myDateType As String
        ''' <summary>時間設定</summary>
        Private myTimeType As String
        ''' <summary>文字サイズ</summary>
        Private myCharacterSize As String
        ''' <summary>文字サイズ(Point選択時)</summary>
        Private myCharacterPoint As String
        ''' <summary>文字タイプ</summary>
        Private myCharacterType As String
        ''' <summary>印刷位置</summary>
        Private myPosition As String
        ''' <summary>位置調整</summary>
        Private myPositionAdjust As CPositionAdjust
        ''' <summary>色</summary>
        Private myColor As String
    #End Region

    #Region "定数定義"
        ''' <summary>
        ''' Values for DateType; the constructor and SetDefault start from Date1.
        ''' </summary>
        Public Const ComDateType1 As String = "Date1"
        Public Const ComDateType2 As String = "Date2"
        Public Const ComDateType3 As String = "Date3"
        Public Const ComDateType4 As String = "Date4"
        Public Const ComDateType5 As String = "Date5"

        ''' <summary>
        ''' Values for TimeType, where Off is the default set by the constructor and SetDefault.
        ''' </summary>
        Public Const ComTimeTypeOff As String = "Off"
        Public Const ComTimeType1 As String = "Time1"
        Public Const ComTimeType2 As String = "Time2"

        ''' <summary>
        ''' Values used for CharacterPoint, which starts at Point10; CharacterSize starts empty and
        ''' no shown code sets it from these.
        ''' </summary>
        Public Const ComCharacterSizePoint8 As String = "Point8"
        Public Const ComCharacterSizePoint10 As String = "Point10"
        Public Const ComCharacterSizePoint12 As String = "Point12"
        Public Const ComCharacterSizePoint14 As String = "Point14"

        ''' <summary>
        ''' Nine positions on a three-by-three grid, each named column first, then row; LeftTop is
        ''' the default.
        ''' </summary>
        Public Const ComPositionLeftTop As String = "LeftTop"                 ' 左上
        Public Const ComPositionCenterTop As String = "CenterTop"             ' 中上
        Public Const ComPositionRightTop As String = "RightTop"               ' 右上
        Public Const ComPositionLeftCenter As String = "LeftCenter"           ' 左中
        Public Const ComPositionCenterCenter As String = "CenterCenter"       ' 中中
        Public Const ComPositionRightCenter As String = "RightCenter"         ' 右中
        Public Const ComPositionLeftBottom As String = "LeftBottom"           ' 左下
        Public Const ComPositionCenterBottom As String = "CenterBottom"       ' 中下
        Public Const ComPositionRightBottom As String = "RightBottom"         ' 右下

        ''' <summary>
        ''' Values for Color, which defaults to Black.
        ''' </summary>
        Public Const ComColorRed As String = "Red"
        Public Const ComColorBlue As String = "Blue"
        Public Const ComColorGreen As String = "Green"
        Public Const ComColorYellow As String = "Yellow"
        Public Const ComColorCyan As String = "Cyan"
        Public Const ComColorMagenta As String = "Magenta"
        Public Const ComColorBlack As String = "Black"
        ''' <summary>
        ''' Values for CharacterType, with Serif as the default.
        ''' </summary>
        Public Const CHARACTERTYPE_SERIF As String = "Serif"
        Public Const CHARACTERTYPE_SUNSERIF As String = "SunSerif"
    #End Region

    #Region " Propery "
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

        Public Property DateType() As String
            Get
                Return myDateType
            End Get
            Set(ByVal Value As String)
                myDateType = Value
            End Set
        End Property

        Public Property TimeType() As String
            Get
                Return myTimeType
            End Get
            Set(ByVal Value As String)
                myTimeType = Value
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

        Public Property Position() As String
            Get
                Return myPosition
            End Get
            Set(ByVal Value As String)
                myPosition = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the held object itself, so changes made through the result alter this stamp;
        ''' Copy is the way to get an independent adjustment.
        ''' </summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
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
    #End Region

    #Region " Constructor "
        Public Sub New()
            ' Assigning False to these String fields stores the text "False", which IsEnable and
            ' IsEnableOnly1stPage convert back to Boolean.
            myEnable = False
            myOnly1stPage = False
            myDateType = ComDateType1
            myTimeType = ComTimeTypeOff
            myCharacterPoint = ComCharacterSizePoint10
            myPosition = ComPositionLeftTop
            myColor = ComColorBlack
            myCharacterSize = ""
            myCharacterType = CHARACTERTYPE_SERIF
            ' Each new stamp owns its own adjustment object, and Copy, Equals and SetDefault all
            ' call into it.
            myPositionAdjust = New CPositionAdjust
        End Sub
    #End Region

    #Region " Method "
        Public Function Copy() As CDateStamp
            Dim objInfo As New CDateStamp

            With objInfo
                .Enable = Me.Enable
                .Only1stPage = Me.Only1stPage
                .DateType = Me.DateType
                .TimeType = Me.TimeType
                .CharacterSize = Me.CharacterSize
                .CharacterPoint = Me.CharacterPoint
                .CharacterType = Me.CharacterType
                .Position = Me.Position
                ' Goes through the adjustment's own Copy instead of sharing the reference, so
                ' later edits to one stamp's adjustment do not reach the other.
                .PositionAdjust = Me.PositionAdjust.Copy
                .Color = Me.Color
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' The two on/off settings are compared as Boolean values, so "True" and "true" match.
        ''' Every other text field must match exactly, including case, and the first difference
        ''' returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDateStamp) As Boolean
            With objInfo
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If

                If Not Me.IsEnableOnly1stPage.Equals(.IsEnableOnly1stPage) Then
                    Return False
                End If

                If Not Me.DateType.Equals(.DateType) Then
                    Return False
                End If

                If Not Me.TimeType.Equals(.TimeType) Then
                    Return False
                End If

                If Not Me.CharacterSize.Equals(.CharacterSize) Then
                    Return False
                End If

                If Not Me.CharacterPoint.Equals(.CharacterPoint) Then
                    Return False
                End If

                If Not Me.CharacterType.Equals(.CharacterType) Then
                    Return False
                End If

                If Not Me.Position.Equals(.Position) Then
                    Return False
                End If

                ' This stamp's adjustment must not be Nothing when this line runs.
                If Not Me.PositionAdjust.Equals(.PositionAdjust) Then
                    Return False
                End If

                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' Unlike the constructor, this leaves CharacterSize as it is. It also resets the existing
        ''' adjustment in place through its SetDefault, so any caller holding that adjustment object
        ''' sees the reset.
        ''' </summary>
        Public Sub SetDefault()
            myEnable = False
            myOnly1stPage = False
            myDateType = ComDateType1
            myTimeType = ComTimeTypeOff
            myCharacterPoint = ComCharacterSizePoint10
            myCharacterType = CHARACTERTYPE_SERIF
            myPosition = ComPositionLeftTop
            myColor = ComColorBlack
            myPositionAdjust.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType from String to Boolean accepts text such as "True" or "False" in any case,
                ' and raises InvalidCastException for other text, including an empty string.
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableOnly1stPage() As Boolean
            Get
                Return CType(Me.myOnly1stPage, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myOnly1stPage = Value
            End Set
        End Property

    #End Region

    End Class
End Namespace
