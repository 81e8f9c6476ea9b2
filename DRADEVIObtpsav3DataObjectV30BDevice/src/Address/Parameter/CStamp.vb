' Holds a stamp setting as XML-serializable strings: on/off flags, fixed or user stamp selection,
' stamp number, download file ID, page position, character size and color, plus a CPositionAdjust
' child. Each string field has a default in its initializer, and public constants list the
' intended values, though the setters accept any string. The two flags are stored as the text
' "True" or "False". The XmlIgnore'd IsEnable and IsOnly1stPage properties convert that text to
' and from Boolean for code, while XML carries only the string forms. Copy, Equals and SetDefault
' all cover the same nine settings and delegate to CPositionAdjust for the child.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CStamp

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myEnable As String = Boolean.FalseString

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Returns the stored text, which defaults to Boolean.FalseString ("False"). This
                ' is the form XML serialization writes, and IsEnable reads the same field.
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Any string is kept without checks. IsEnable's getter later needs text that CBool
                ' can convert, such as "True", "False" or a number.
                myEnable = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myOnly1stPage As String = Boolean.FalseString

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property [Only1stPage]() As String
            Get
                Return myOnly1stPage
            End Get
            Set(ByVal value As String)
                ' Shares its field with IsOnly1stPage, so a value written here must be convertible
                ' by CBool before IsOnly1stPage is read.
                myOnly1stPage = value
            End Set
        End Property

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComStampTypeSelectFixedStamp As String = "FixedStamp"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComStampTypeSelectUserStamp As String = "UserStamp"

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myTypeSelect As String = ComStampTypeSelectFixedStamp

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： [ComStamp_TypeSelect_FixedStamp]
        '''                       [ComStamp_TypeSelect_UserStamp]
        ''' </summary>
        Public Property [TypeSelect]() As String
            Get
                Return myTypeSelect
            End Get
            Set(ByVal value As String)
                ' Intended values are ComStampTypeSelectFixedStamp, the default, and
                ' ComStampTypeSelectUserStamp. Nothing here enforces that.
                myTypeSelect = value
            End Set
        End Property

        ''' <summary>
        '''   該当なし
        ''' </summary> 
        Public Const ComStampTypeStamp1 As String = "Stamp1"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComStampTypeStamp2 As String = "Stamp2"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComStampTypeStamp3 As String = "Stamp3"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComStampTypeStamp4 As String = "Stamp4"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComStampTypeStamp5 As String = "Stamp5"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComStampTypeStamp6 As String = "Stamp6"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComStampTypeStamp7 As String = "Stamp7"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComStampTypeStamp8 As String = "Stamp8"

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myType As String = ComStampTypeStamp1

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： [ComStamp_Type_Stamp1]
        '''                       [ComStamp_Type_Stamp2]
        '''                       [ComStamp_Type_Stamp3]
        '''                       [ComStamp_Type_Stamp4]
        '''                       [ComStamp_Type_Stamp5]
        '''                       [ComStamp_Type_Stamp6]
        '''                       [ComStamp_Type_Stamp7]
        '''                       [ComStamp_Type_Stamp8]
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                ' Intended values are ComStampTypeStamp1 through ComStampTypeStamp8, with "Stamp1"
                ' as the default. The setter stores any string.
                myType = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myDownloadFileID As String = "1"
        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property DownloadFileID() As String
            Get
                Return myDownloadFileID
            End Get
            Set(ByVal value As String)
                ' Starts as the text "1", and SetDefault restores "1". It is copied and compared
                ' as a string.
                myDownloadFileID = value
            End Set
        End Property

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComPositionLeftTop As String = "LeftTop"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComPositionCenterTop As String = "CenterTop"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComPositionRightTop As String = "RightTop"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComPositionLeftCenter As String = "LeftCenter"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComPositionCenterCenter As String = "CenterCenter"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComPositionRightCenter As String = "RightCenter"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComPositionLeftBottom As String = "LeftBottom"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComPositionCenterBottom As String = "CenterBottom"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComPositionRightBottom As String = "RightBottom"

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Private myPosition As String = ComPositionRightTop

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： [ComPosition_LeftTop]
        '''                       [ComPosition_CenterTop]
        '''                       [ComPosition_RightTop]
        '''                       [ComPosition_LeftCenter]
        '''                       [ComPosition_CenterCenter]
        '''                       [ComPosition_RightCenter]
        '''                       [ComPosition_LeftBottom]
        '''                       [ComPosition_CenterBottom]
        '''                       [ComPosition_RightBottom]
        ''' </summary>
        Public Property Position() As String
            Get
                Return myPosition
            End Get
            Set(ByVal value As String)
                ' Intended values are the nine ComPosition constants, which cover a three-by-three
                ' grid of left, center and right by top, center and bottom. The default is
                ' "RightTop".
                myPosition = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust
        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                ' Accepts Nothing, but Copy, Equals and SetDefault all call into this child and
                ' would then raise NullReferenceException.
                myPositionAdjust = value
            End Set
        End Property

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComCharacterSizeLarge As String = "Large"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComCharacterSizeSmall As String = "Small"

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Private myCharacterSize As String = ComCharacterSizeLarge

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： [ComCharacterSize_Large]
        '''                       [ComCharacterSize_Small]
        ''' </summary>
        Public Property CharacterSize() As String
            Get
                Return myCharacterSize
            End Get
            Set(ByVal value As String)
                ' Intended values are ComCharacterSizeLarge, the default, and
                ' ComCharacterSizeSmall.
                myCharacterSize = value
            End Set
        End Property

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComColorRed As String = "Red"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComColorBlue As String = "Blue"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComColorGreen As String = "Green"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComColorYellow As String = "Yellow"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComColorCyan As String = "Cyan"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComColorMagenta As String = "Magenta"
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComColorBlack As String = "Black"

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Private myColor As String = ComColorBlack

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： [ComColor_Red]
        '''                       [ComColor_Blue]
        '''                       [ComColor_Green]
        '''                       [ComColor_Yellow]
        '''                       [ComColor_Cyan]
        '''                       [ComColor_Magenta]
        '''                       [ComColor_Black]
        ''' </summary>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                ' Intended values are the seven ComColor constants, with ComColorBlack as the
                ' default.
                myColor = value
            End Set
        End Property

        ''' <summary>
        '''   コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Unlike the string fields, myPositionAdjust has no initializer. This constructor is
            ' therefore where each new instance gets its child, and every other method assumes the
            ' child is present.
            myPositionAdjust = New CPositionAdjust
        End Sub

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStamp
            ' A new CStamp already has every default and its own CPositionAdjust. Each field is
            ' then overwritten: the strings by assignment, and PositionAdjust by whatever
            ' CPositionAdjust.Copy returns.
            Dim ObjCopy As New CStamp

            With ObjCopy
                .Enable = Me.Enable
                .Only1stPage = Me.Only1stPage
                .TypeSelect = Me.TypeSelect
                .Type = Me.Type
                .DownloadFileID = Me.DownloadFileID
                .Position = Me.Position
                .PositionAdjust = Me.PositionAdjust.Copy()
                .CharacterSize = Me.CharacterSize
                .Color = Me.Color
            End With

            Return ObjCopy
        End Function

        ''' <summary>
        '''   同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>true 
        '''          ：和比較する両方同一　
        '''          false
        '''          ：和比較する両方同一をないです</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStamp) As Boolean
            ' Compares the nine settings in declaration order and returns False at the first
            ' mismatch. Strings use ordinal String.Equals, so Enable "True" on one side and "true"
            ' on the other counts as different even though both convert to True. PositionAdjust is
            ' compared with its own Equals. A Nothing argument raises NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Only1stPage.Equals(.Only1stPage) Then
                    Return False
                End If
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
                If Not Me.PositionAdjust.Equals(.PositionAdjust) Then
                    Return False
                End If
                If Not Me.CharacterSize.Equals(.CharacterSize) Then
                    Return False
                End If
                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If

                Return True

            End With
        End Function

        ''' <summary>
        ''' Writes the same string values as the field initializers, so afterwards the strings match
        ''' those of a new CStamp. The child is reset in place through its own SetDefault instead of
        ''' being replaced.
        ''' </summary>
        Public Sub SetDefault()
            myEnable = Boolean.FalseString
            myOnly1stPage = Boolean.FalseString
            myTypeSelect = ComStampTypeSelectFixedStamp
            myType = ComStampTypeStamp1
            myDownloadFileID = "1"
            myPosition = ComPositionRightTop
            myPositionAdjust.SetDefault()
            myCharacterSize = ComCharacterSizeLarge
            myColor = ComColorBlack
        End Sub

        ''' <summary>
        '''   該当なし
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text case-insensitively. "False" (the default) gives
                ' False, and "True" or "true" gives True. A numeric string such as "0" or "1"
                ' gives False or True. Text such as "" or "yes" raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean yields "True" or "False", matching Boolean.TrueString and
                ' Boolean.FalseString, so the serialized Enable text keeps the same form as its
                ' default.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        '''   該当なし
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOnly1stPage() As Boolean
            Get
                ' Applies the same conversion as IsEnable to myOnly1stPage. For example, a stored
                ' "1" reads as True, while "on" raises InvalidCastException.
                Return CBool(myOnly1stPage)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", which Only1stPage then returns and XML serialization
                ' writes.
                myOnly1stPage = CStr(value)
            End Set
        End Property

    End Class
End Namespace
