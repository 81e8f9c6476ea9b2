Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Stamp
    ''' </summary>
    Public Class CStamp

#Region "定数"
        'StampTypeSelect
        ''' <summary>StampTypeSelect FixedStamp</summary>
        Public Const ComStampTypeSelectFixedStamp As String = "FixedStamp"
        ''' <summary>StampTypeSelect UserStamp</summary>
        Public Const ComStampTypeSelectUserStamp As String = "UserStamp"
        'StampType
        ''' <summary>Stamp1</summary>
        Public Const ComStampTypeStamp1 As String = "Stamp1"
        ''' <summary> Stamp2 </summary>
        Public Const ComStampTypeStamp2 As String = "Stamp2"
        ''' <summary> Stamp3 </summary>
        Public Const ComStampTypeStamp3 As String = "Stamp3"
        ''' <summary> Stamp4 </summary>
        Public Const ComStampTypeStamp4 As String = "Stamp4"
        ''' <summary> Stamp5 </summary>
        Public Const ComStampTypeStamp5 As String = "Stamp5"
        ''' <summary> Stamp6 </summary>
        Public Const ComStampTypeStamp6 As String = "Stamp6"
        ''' <summary> Stamp7 </summary>
        Public Const ComStampTypeStamp7 As String = "Stamp7"
        ''' <summary> Stamp8 </summary>
        Public Const ComStampTypeStamp8 As String = "Stamp8"
        'PositionSelect
        ''' <summary> Position LeftTop </summary>
        Public Const ComPositionLeftTop As String = "LeftTop"
        ''' <summary> Position CenterTop </summary>
        Public Const ComPositionCenterTop As String = "CenterTop"
        ''' <summary> Position RightTop </summary>
        Public Const ComPositionRightTop As String = "RightTop"
        ''' <summary> Position LeftCenter </summary>
        Public Const ComPositionLeftCenter As String = "LeftCenter"
        ''' <summary> Position CenterCenter </summary>
        Public Const ComPositionCenterCenter As String = "CenterCenter"
        ''' <summary> Position RightCenter </summary>
        Public Const ComPositionRightCenter As String = "RightCenter"
        ''' <summary> Position LeftBottom </summary>
        Public Const ComPositionLeftBottom As String = "LeftBottom"
        ''' <summary> Position CenterBottom </summary>
        Public Const ComPositionCenterBottom As String = "CenterBottom"
        ''' <summary> Position RightBottom </summary>
        Public Const ComPositionRightBottom As String = "RightBottom"
        'CharacterSize
        ''' <summary> CharacterSize Large </summary>
        Public Const ComCharacterSizeLarge As String = "Large"
        ''' <summary> CharacterSize Small </summary>
        Public Const ComCharacterSizeSmall As String = "Small"
        'Color
        ''' <summary> Color Red </summary>
        Public Const ComColorRed As String = "Red"
        ''' <summary> Color Blue </summary>
        Public Const ComColorBlue As String = "Blue"
        ''' <summary> Color Green </summary>
        Public Const ComColorGreen As String = "Green"
        ''' <summary> Color Yellow </summary>
        Public Const ComColorYellow As String = "Yellow"
        ''' <summary> Color Cyan </summary>
        Public Const ComColorCyan As String = "Cyan"
        ''' <summary> Color Magenta </summary>
        Public Const ComColorMagenta As String = "Magenta"
        ''' <summary> Color Black </summary>
        Public Const ComColorBlack As String = "Black"
#End Region

#Region "フィールド"
        ''' <summary>
        ''' It must hold text that converts to Boolean, such as "True", "False" or "0", because
        ''' IsEnable and Equals convert it.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Same conversion rule as Enable. The Is* accessor converts this text to Boolean.
        ''' </summary>
        Private myOnly1stPage As String
        Private myTypeSelect As String
        Private myType As String
        Private myDownloadFileID As String
        Private myPosition As String
        Private myPositionAdjust As CPositionAdjust
        Private myCharacterSize As String
        Private myColor As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Enable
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
        ''' Only1stPage
        ''' </summary>
        Public Property Only1stPage() As String
            Get
                Return myOnly1stPage
            End Get
            Set(ByVal Value As String)
                myOnly1stPage = Value
            End Set
        End Property

        ''' <summary>
        ''' TypeSelect
        ''' </summary>
        Public Property TypeSelect() As String
            Get
                Return myTypeSelect
            End Get
            Set(ByVal Value As String)
                myTypeSelect = Value
            End Set
        End Property

        ''' <summary>
        ''' Type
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
        ''' DownloadFileID
        ''' </summary>
        Public Property DownloadFileID() As String
            Get
                Return myDownloadFileID
            End Get
            Set(ByVal Value As String)
                myDownloadFileID = Value
            End Set
        End Property

        ''' <summary>
        ''' Position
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
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property

        ''' <summary>
        ''' CharacterSize
        ''' </summary>
        Public Property CharacterSize() As String
            Get
                Return myCharacterSize
            End Get
            Set(ByVal Value As String)
                myCharacterSize = Value
            End Set
        End Property

        ''' <summary>
        ''' Color
        ''' </summary>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' CStr(False) stores "False", which IsEnable reads back as False.
            myEnable = CStr(False)
            myOnly1stPage = CStr(False)
            myTypeSelect = ComStampTypeSelectFixedStamp
            myType = ComStampTypeStamp1
            ' The default download file ID is the text "1", not a number.
            myDownloadFileID = "1"
            myPosition = ComPositionRightTop
            myCharacterSize = ComCharacterSizeLarge
            myColor = ComColorBlack
            ' PositionAdjust must not be Nothing, because Copy, Equals and SetDefault all call
            ' into it.
            myPositionAdjust = New CPositionAdjust
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CStamp
            Dim objCopy As New CStamp

            With objCopy
                .Enable = Me.Enable
                .Only1stPage = Me.Only1stPage
                .TypeSelect = Me.TypeSelect
                .Type = Me.Type
                .DownloadFileID = Me.DownloadFileID
                .Position = Me.Position
                ' PositionAdjust is copied through its own Copy. The other members are strings and
                ' are assigned directly.
                .PositionAdjust = Me.PositionAdjust.Copy()
                .CharacterSize = Me.CharacterSize
                .Color = Me.Color
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStamp) As Boolean
            With objInfo
                ' Enable and Only1stPage are compared as Booleans, so "True" and "true" count as
                ' equal. The other fields are compared as case-sensitive text.
                If Not Me.IsEnable.Equals(.IsEnable) Then Return False
                If Not Me.IsOnly1stPage.Equals(.IsOnly1stPage) Then Return False
                If Not Me.TypeSelect.Equals(.TypeSelect) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.DownloadFileID.Equals(.DownloadFileID) Then Return False
                If Not Me.Position.Equals(.Position) Then Return False
                If Not Me.PositionAdjust.Equals(.PositionAdjust) Then Return False
                If Not Me.CharacterSize.Equals(.CharacterSize) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期値を設定する
        ''' </summary>
        Public Sub SetDefault()
            ' Same values as the constructor. Keep the two in step.
            myEnable = CStr(False)
            myOnly1stPage = CStr(False)
            myTypeSelect = ComStampTypeSelectFixedStamp
            myType = ComStampTypeStamp1
            myDownloadFileID = "1"
            myPosition = ComPositionRightTop
            ' The existing PositionAdjust is reset in place, so references held elsewhere see the
            ' defaults.
            myPositionAdjust.SetDefault()
            myCharacterSize = ComCharacterSizeLarge
            myColor = ComColorBlack
        End Sub
#End Region

#Region "アクセサプロパティ"
        ''' <summary>
        ''' Enable項目が日付スタンプ「あり」を表すか
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Text that is not a Boolean or a number, such as "" or "Yes", makes this throw
                ' InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get

            Set(ByVal value As Boolean)
                ' Writes "True" or "False", which the getter can always read back.
                myEnable = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Only1stPage項目が１ページ目のみ「あり」を表すか
        ''' </summary>
        <XmlIgnore()> Public Property IsOnly1stPage() As Boolean
            Get
                Return CType(myOnly1stPage, Boolean)
            End Get

            Set(ByVal value As Boolean)
                myOnly1stPage = CType(value, String)
            End Set
        End Property
#End Region

    End Class
End Namespace
