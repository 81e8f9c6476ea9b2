Namespace Address.Parameter
    ''' <summary>
    ''' Stamp print settings, with an XML type name of CStamp since no XmlType is given. Enable and
    ''' Only1stPage are Strings initialised from Boolean False, so they hold "False". DownloadFileID
    ''' starts as "1" and the rest come from the constants below. SetDefault restores exactly these
    ''' values.
    ''' </summary>
    Public Class CStamp

#Region "private member"
        ''' <summary>Enable</summary>
        Private myEnable As String = False
        ''' <summary>Only1stPage</summary>
        Private myOnly1stPage As String = False
        ''' <summary>TypeSelect</summary>
        Private myTypeSelect As String = ComStampTypeSelectFixedStamp
        ''' <summary>Type</summary>
        Private myType As String = ComStampTypeStamp1
        ''' <summary>DownloadFileID</summary>
        Private myDownloadFileID As String = "1"
        ''' <summary>Position</summary>
        Private myPosition As String = ComPositionRightTop
        ''' <summary>PositionAdjust</summary>
        Private myPositionAdjust As CPositionAdjust
        ''' <summary>CharacterSize</summary>
        Private myCharacterSize As String = ComCharacterSizeLarge
        ''' <summary>Color</summary>
        Private myColor As String = ComColorBlack
#End Region 'private member

#Region "public const"
        ''' <summary>
        ''' These are the named text values for TypeSelect, Type, Position, CharacterSize and Color.
        ''' The properties accept any string; in this class the constants only supply defaults.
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

#End Region 'public const


#Region "functions of property"
        ''' <summary>
        ''' Enableプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Only1stPageプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Only1stPage() As String
            Get
                Return myOnly1stPage
            End Get
            Set(ByVal value As String)
                myOnly1stPage = value
            End Set
        End Property
        ''' <summary>
        ''' TypeSelectプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TypeSelect() As String
            Get
                Return myTypeSelect
            End Get
            Set(ByVal value As String)
                myTypeSelect = value
            End Set
        End Property
        ''' <summary>
        ''' Typeプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>
        ''' DownloadFileIDプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DownloadFileID() As String
            Get
                Return myDownloadFileID
            End Get
            Set(ByVal value As String)
                myDownloadFileID = value
            End Set
        End Property
        ''' <summary>
        ''' Positionプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Position() As String
            Get
                Return myPosition
            End Get
            Set(ByVal value As String)
                myPosition = value
            End Set
        End Property
        ''' <summary>
        ''' PositionAdjustプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                myPositionAdjust = value
            End Set
        End Property
        ''' <summary>
        ''' CharacterSizeプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CharacterSize() As String
            Get
                Return myCharacterSize
            End Get
            Set(ByVal value As String)
                myCharacterSize = value
            End Set
        End Property
        ''' <summary>
        ''' Colorプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

#End Region 'functions of property

#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' PositionAdjust is created here rather than at its declaration. Copy, Equals and
            ' SetDefault all dereference it, so it must stay non-Nothing.
            myPositionAdjust = New CPositionAdjust
        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStamp
            Dim myStamp As New CStamp()
            With myStamp
                .Enable = Enable
                .Only1stPage = Only1stPage
                .TypeSelect = TypeSelect
                .Type = Type
                .DownloadFileID = DownloadFileID
                .Position = Position
                ' PositionAdjust goes through its own Copy so the two stamps never share it. The
                ' string fields are immutable and can be shared.
                .PositionAdjust = PositionAdjust.Copy()
                .CharacterSize = CharacterSize
                .Color = Color
            End With
            Return myStamp
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStamp) As Boolean
            With objInfo
                ' Enable and Only1stPage are compared through CBool, so "True", "true" and "1"
                ' match each other. The other fields are compared as exact, case-sensitive text.
                ' Both sides must hold text CBool accepts, or InvalidCastException is raised.
                If IsEnable.Equals(.IsEnable) = False Then
                    Return False
                End If

                If IsOnly1stPage.Equals(.IsOnly1stPage) = False Then
                    Return False
                End If

                If TypeSelect.Equals(.TypeSelect) = False Then
                    Return False
                End If

                If Type.Equals(.Type) = False Then
                    Return False
                End If

                If DownloadFileID.Equals(.DownloadFileID) = False Then
                    Return False
                End If

                If Position.Equals(.Position) = False Then
                    Return False
                End If

                If PositionAdjust.Equals(.PositionAdjust) = False Then
                    Return False
                End If

                If CharacterSize.Equals(.CharacterSize) = False Then
                    Return False
                End If

                If Color.Equals(.Color) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
        Public Sub SetDefault()
            ' Assigning Boolean False stores the text "False", matching the field initialisers.
            myEnable = False
            myOnly1stPage = False
            myTypeSelect = ComStampTypeSelectFixedStamp
            myType = ComStampTypeStamp1
            myDownloadFileID = "1"
            myPosition = ComPositionRightTop
            ' The existing PositionAdjust is reset in place, so any reference to it held elsewhere
            ' sees the reset too.
            myPositionAdjust.SetDefault()
            myCharacterSize = ComCharacterSizeLarge
            myColor = ComColorBlack
        End Sub


        ''' <summary>Enableが設定されているか、判断する。</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case and numeric text, where zero is False
                ' and anything else True. "" or other text raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Storing a Boolean into the String field writes "True" or "False".
                myEnable = value
            End Set
        End Property
        ''' <summary>Only1stPageが設定されているか、判断する。</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> Public Property IsOnly1stPage() As Boolean
            Get
                ' Same conversion rules as IsEnable.
                Return CBool(myOnly1stPage)
            End Get
            Set(ByVal value As Boolean)
                myOnly1stPage = value
            End Set
        End Property
#End Region 'functions of method

    End Class
End Namespace
