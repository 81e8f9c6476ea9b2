Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' スタンプクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CStamp

        ' 選択可能なTypeSelect
        Public Const ComStampTypeSelectFixedStamp As String = "FixedStamp"
        Public Const ComStampTypeSelectUserStamp As String = "UserStamp"

        ' 選択可能なTypeStamp
        Public Const ComStampTypeStamp1 As String = "Stamp1"
        Public Const ComStampTypeStamp2 As String = "Stamp2"
        Public Const ComStampTypeStamp3 As String = "Stamp3"
        Public Const ComStampTypeStamp4 As String = "Stamp4"
        Public Const ComStampTypeStamp5 As String = "Stamp5"
        Public Const ComStampTypeStamp6 As String = "Stamp6"
        Public Const ComStampTypeStamp7 As String = "Stamp7"
        Public Const ComStampTypeStamp8 As String = "Stamp8"

        ' 選択可能なStamp,Margin,Overlay,Header/Footer,Text Background共通部分
        Public Const ComPositionLeftTop As String = "LeftTop"
        Public Const ComPositionCenterTop As String = "CenterTop"
        Public Const ComPositionRightTop As String = "RightTop"
        Public Const ComPositionLeftCenter As String = "LeftCenter"
        Public Const ComPositionCenterCenter As String = "CenterCenter"
        Public Const ComPositionRightCenter As String = "RightCenter"
        Public Const ComPositionLeftBottom As String = "LeftBottom"
        Public Const ComPositionCenterBottom As String = "CenterBottom"
        Public Const ComPositionRightBottom As String = "RightBottom"

        ' 選択可能なCharacterSize
        Public Const ComCharacterSizeLarge As String = "Large"
        Public Const ComCharacterSizeSmall As String = "Small"

        ' 選択可能なColor
        Public Const ComColorRed As String = "Red"
        Public Const ComColorBlue As String = "Blue"
        Public Const ComColorGreen As String = "Green"
        Public Const ComColorYellow As String = "Yellow"
        Public Const ComColorCyan As String = "Cyan"
        Public Const ComColorMagenta As String = "Magenta"
        Public Const ComColorBlack As String = "Black"


        Private myEnable As String             ' スタンプ印字
        Private myOnly1stPage As String        ' 一枚目のみプリント
        Private myTypeSelect As String         ' スタンプタイプ種別
        Private myType As String               ' スタンプタイプ
        Private myDownloadFileID As String     ' スタンプタイプダウンロードファイルID
        Private myPosition As String           ' スタンプ配置
        ''' <summary>
        ''' Must not be Nothing, because Copy, Equals and SetDefault all call into it.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust
        Private myCharacterSize As String      ' スタンプ文字サイズ
        Private myColor As String              ' スタンプカラー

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

        Public Sub New()

            ' CType(False, String) stores "False", the text that IsEnable parses back.
            myEnable = CType(False, String)
            myOnly1stPage = CType(False, String)
            myTypeSelect = ComStampTypeSelectFixedStamp
            myType = ComStampTypeStamp1
            myDownloadFileID = "1"
            myPosition = ComPositionRightTop

            myCharacterSize = ComCharacterSizeLarge
            myColor = ComColorBlack
            ' SetDefault relies on this object existing and resets it instead of creating a new
            ' one.
            myPositionAdjust = New CPositionAdjust
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStamp

            Dim objInfo As New CStamp
            With objInfo
                .Enable = Me.Enable
                .Only1stPage = Me.Only1stPage
                .TypeSelect = Me.TypeSelect
                .Type = Me.Type
                .DownloadFileID = Me.DownloadFileID
                .Position = Me.Position
                ' The adjustment is copied through its own Copy rather than assigned, so the two
                ' stamps do not hold the same reference.
                .PositionAdjust = Me.PositionAdjust.Copy
                .CharacterSize = Me.CharacterSize
                .Color = Me.Color
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStamp) As Boolean

            With objInfo

                ' Flags are compared after parsing, so "True" and "true" match, and so do "1" and
                ' "True". Enable and Only1stPage must hold text that CBool accepts, or this throws
                ' InvalidCastException.
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If

                If Not Me.IsOnly1stPage.Equals(.IsOnly1stPage) Then
                    Return False
                End If

                ' The remaining fields are compared as exact, case-sensitive text, and none may be
                ' Nothing.
                If Not Me.TypeSelect.Equals(.TypeSelect) Then
                    Return False
                End If

                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If

                If Not Me.DownloadFileID.Equals(.DownloadFileID) Then
                    Return False
                End If

                If Not Me.Position.Equals(.Position) Then
                    Return False
                End If

                ' The position adjustment is compared through its own Equals.
                If Not Me.PositionAdjust.Equals(.PositionAdjust) Then
                    Return False
                End If

                If Not Me.CharacterSize.Equals(.CharacterSize) Then
                    Return False
                End If

                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' 各要素が読込まれなかった時の既定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myEnable = CType(False, String)
            myOnly1stPage = CType(False, String)
            myTypeSelect = ComStampTypeSelectFixedStamp
            myType = ComStampTypeStamp1
            myDownloadFileID = "1"
            myPosition = ComPositionRightTop
            ' Calls SetDefault on the existing adjustment object rather than replacing it, so it
            ' must not be Nothing.
            myPositionAdjust.SetDefault()
            myCharacterSize = ComCharacterSizeLarge
            myColor = ComColorBlack
        End Sub

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Uses VB string-to-Boolean conversion: "True" or "False" in any case, or a number
                ' where zero is False. Empty text throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False".
                myEnable = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsOnly1stPage() As Boolean
            Get
                Return CType(myOnly1stPage, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myOnly1stPage = CType(Value, String)
            End Set
        End Property


    End Class
End Namespace
