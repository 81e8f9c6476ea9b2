' Defines XML-serializable settings classes: OCR output, erase margins, original image type,
' orientation, original size, output tray, overlay, page edit and page stamp. Each class keeps its
' values as strings in private fields and exposes them through public properties that
' XmlSerializer writes and reads. Constant tables list the text values the fields are expected to
' hold, but no code here checks them. Copy builds a new instance field by field and calls Copy on
' nested objects. The Equals overload compares fields in turn and returns at the first mismatch.
' SetDefault resets an instance in place, and XmlIgnore properties give Boolean or Double views
' over the string fields.
Option Explicit On

Namespace Address.Parameter

    '2010.10.25			OfficeOpenXML Output Add (Start)
    <Xml.Serialization.XmlType(TypeName:="OfficeOpenXml")> _
    Public Class COfficeOpenXml
        ''' <summary>
        ''' These are the stored texts of OcrEnable and DirectionCorrectionSetting. The Boolean
        ''' views compare against COMMON_ON case-sensitively, so "on" or "ON" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' These are candidate texts for SelectLanguage. The property stores whatever it is given,
        ''' and Equals compares that text exactly.
        ''' </summary>
        Public Const SelectLanguage_Ja As String = "Ja"
        Public Const SelectLanguage_En As String = "En"
        Public Const SelectLanguage_Fr As String = "Fr"
        Public Const SelectLanguage_It As String = "It"
        Public Const SelectLanguage_De As String = "De"
        Public Const SelectLanguage_Es As String = "Es"
        Public Const SelectLanguage_Zh_Cn As String = "Zh_Cn"
        Public Const SelectLanguage_Zh_Tw As String = "Zh_Tw"
        Public Const SelectLanguage_Ko As String = "Ko"
        Public Const SelectLanguage_Nl As String = "Nl"
        Public Const SelectLanguage_Da As String = "Da"
        Public Const SelectLanguage_No As String = "No"
        Public Const SelectLanguage_Sv As String = "Sv"
        Public Const SelectLanguage_Fi As String = "Fi"
        Public Const SelectLanguage_Pt As String = "Pt"
        Public Const SelectLanguage_Tr As String = "Tr"
        Public Const SelectLanguage_El As String = "El"
        Public Const SelectLanguage_Cs As String = "Cs"
        Public Const SelectLanguage_Pl As String = "Pl"
        Public Const SelectLanguage_Hu As String = "Hu"
        Public Const SelectLanguage_Sk As String = "Sk"
        Public Const SelectLanguage_Ru As String = "Ru"
        '2015.05.25 JC_SPEC_HC-556 移植  Start
        '増設言語
        Public Const SelectLanguage_Ca As String = "Ca"
        ''' <summary>
        ''' This continues the same list. Among all the language codes, only SelectLanguage_En is
        ''' chosen by the constructor.
        ''' </summary>
        Public Const SelectLanguage_Lt As String = "Lt"
        Public Const SelectLanguage_Et As String = "Et"
        Public Const SelectLanguage_Lv As String = "Lv"
        Public Const SelectLanguage_Sl As String = "Sl"
        Public Const SelectLanguage_Ro As String = "Ro"
        Public Const SelectLanguage_Uk As String = "Uk"
        Public Const SelectLanguage_Bg As String = "Bg"
        Public Const SelectLanguage_Hr As String = "Hr"
        '2015.05.25 JC_SPEC_HC-556 移植  Start

        Public Const OutputType_TextPreference As String = "TextPreference"
        ''' <summary>
        ''' These are candidate texts for OutputType. The constructor chooses OutputType_ImageOnly.
        ''' </summary>
        Public Const OutputType_ImagePreference As String = "ImagePreference"
        Public Const OutputType_ImageAndText As String = "ImageAndText"
        Public Const OutputType_ImageOnly As String = "ImageOnly"
        Public Const OutputType_TextOnly As String = "TextOnly"

        ''' <summary>	OCR	</summary>
        Public Property OcrEnable() As String
            Get
                Return myOcrEnable
            End Get
            Set(ByVal value As String)
                myOcrEnable = value
            End Set
        End Property
        ''' <summary>
        ''' This raw text is what is serialized. IsOcrEnable reads and rewrites this same field, so
        ''' the two properties never disagree.
        ''' </summary>
        Private myOcrEnable As String

        ''' <summary>	OCR Language	</summary>
        Public Property SelectLanguage() As String
            Get
                Return mySelectLanguage
            End Get
            Set(ByVal value As String)
                mySelectLanguage = value
            End Set
        End Property
        Private mySelectLanguage As String

        ''' <summary>	Direction Correction	</summary>
        Public Property DirectionCorrectionSetting() As String
            Get
                Return myDirectionCorrectionSetting
            End Get
            Set(ByVal value As String)
                myDirectionCorrectionSetting = value
            End Set
        End Property
        Private myDirectionCorrectionSetting As String

        ''' <summary>	Output Type	</summary>
        Public Property OutputType() As String
            Get
                Return myOutputType
            End Get
            Set(ByVal value As String)
                myOutputType = value
            End Set
        End Property
        Private myOutputType As String


        ''' <summary>	コンストラクタ	</summary>
        Public Sub New()
            ' Both switches start as "Off", with English and image-only output. Every new instance
            ' therefore compares equal to every other new instance under Equals.
            myOcrEnable = COfficeOpenXml.COMMON_OFF
            mySelectLanguage = COfficeOpenXml.SelectLanguage_En
            myDirectionCorrectionSetting = COfficeOpenXml.COMMON_OFF
            myOutputType = COfficeOpenXml.OutputType_ImageOnly

        End Sub

        ''' <summary>	インスタンス複製	</summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As COfficeOpenXml
            ' Every field is an immutable string, so assigning the references gives the copy fully
            ' independent values.
            Dim objForRet As New COfficeOpenXml
            With objForRet
                .OcrEnable = Me.OcrEnable
                .SelectLanguage = Me.SelectLanguage
                .DirectionCorrectionSetting = Me.DirectionCorrectionSetting
                .OutputType = Me.OutputType
            End With
            Return objForRet
        End Function
        ''' <summary>	等価判定	</summary>
        ''' <param name="objInfo">判定対象インスタンス</param>
        ''' <returns>判定結果</returns>
        Public Overloads Function Equals(ByVal objInfo As COfficeOpenXml) As Boolean
            ' Each comparison is ordinal and case-sensitive. objInfo must not be Nothing, and Me's
            ' four properties must not be Nothing, because Equals is called on them. Being
            ' Overloads, this leaves Object.Equals(Object) and GetHashCode with reference
            ' semantics.
            With objInfo
                If Me.OcrEnable.Equals(.OcrEnable) = False Then Return (False)
                If Me.SelectLanguage.Equals(.SelectLanguage) = False Then Return (False)
                If Me.DirectionCorrectionSetting.Equals(.DirectionCorrectionSetting) = False Then Return (False)
                If Me.OutputType.Equals(.OutputType) = False Then Return (False)
            End With
            Return (True)
        End Function

        ''' <summary>	シリアライズ対象外プロパティ */</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsOcrEnable() As Boolean
            Get
                ' Reading the view writes "Off" back into the field when it is Nothing or empty.
                ' After a read, the serialized value therefore changes from "" to "Off".
                If String.IsNullOrEmpty(Me.myOcrEnable) Then Me.myOcrEnable = COMMON_OFF
                ' For example, "On" gives True, while "Off", "on" or "Yes" gives False.
                Return (Me.myOcrEnable.Equals(COMMON_ON))
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two canonical texts, so a value set this way always
                ' reads back the same.
                If value Then Me.myOcrEnable = COMMON_ON Else Me.myOcrEnable = COMMON_OFF
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
         Public Property IsDirectionCorrectionSetting() As Boolean
            Get
                ' This applies the same normalization to the direction-correction field. An empty
                ' value becomes "Off" on first read.
                If String.IsNullOrEmpty(Me.myDirectionCorrectionSetting) Then Me.myDirectionCorrectionSetting = COMMON_OFF
                Return (Me.myDirectionCorrectionSetting.Equals(COMMON_ON))
            End Get
            Set(ByVal value As Boolean)
                If value Then Me.myDirectionCorrectionSetting = COMMON_ON Else Me.myDirectionCorrectionSetting = COMMON_OFF
            End Set
        End Property

    End Class
    '2010.10.25			OfficeOpenXML Output Add (End)

    <Xml.Serialization.XmlType(TypeName:="OriginalErase")> _
    Public Class COriginalErase
        ''' <summary>
        ''' All six values are serialized as text. The XmlIgnore properties below parse them as a
        ''' Boolean or a Double.
        ''' </summary>
        Public Property FrameErase() As String
            Get
                Return Me.myFrameErase
            End Get
            Set(ByVal value As String)
                Me.myFrameErase = value
            End Set
        End Property
        Private myFrameErase As String

        Public Property Center() As String
            Get
                Return Me.myCenter
            End Get
            Set(ByVal value As String)
                Me.myCenter = value
            End Set
        End Property
        Private myCenter As String

        Public Property Top() As String
            Get
                Return Me.myTop
            End Get
            Set(ByVal value As String)
                Me.myTop = value
            End Set
        End Property
        Private myTop As String

        Public Property Bottom() As String
            Get
                Return Me.myBottom
            End Get
            Set(ByVal value As String)
                Me.myBottom = value
            End Set
        End Property
        Private myBottom As String

        Public Property Left() As String
            Get
                Return Me.myLeft
            End Get
            Set(ByVal value As String)
                Me.myLeft = value
            End Set
        End Property
        Private myLeft As String

        Public Property Right() As String
            Get
                Return Me.myRight
            End Get
            Set(ByVal value As String)
                Me.myRight = value
            End Set
        End Property
        Private myRight As String


        Public Sub New()
            ' VB converts the Boolean False to the string "False". IsFrameErase converts it back
            ' through CType.
            Me.myFrameErase = False
            ' The margins start as the text "0", so the Value properties read 0 both here and for
            ' non-numeric text.
            Me.myCenter = "0"
            Me.myTop = "0"
            Me.myBottom = "0"
            Me.myLeft = "0"
            Me.myRight = "0"
        End Sub

        Public Function Copy() As COriginalErase

            ' The copy is built through the public properties, so it carries the raw text, not the
            ' parsed values.
            Dim buf As New COriginalErase()
            With buf
                .FrameErase = Me.FrameErase
                .Center = Me.Center
                .Top = Me.Top
                .Bottom = Me.Bottom
                .Left = Me.Left
                .Right = Me.Right
            End With

            Return (buf)
        End Function

        ''' <summary>
        ''' FrameErase is compared as a Boolean, and the margins are compared as numbers, so
        ''' differently written text can still compare equal. For example, Center "1.0" against "1"
        ''' is equal.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As COriginalErase) As Boolean

            With objInfo

                ' CType parses "True" and "False" case-insensitively, so "true" matches "True".
                ' Text that cannot convert to a Boolean raises InvalidCastException.
                If Me.IsFrameErase.Equals(.IsFrameErase) = False Then Return (False)

                ' The comparison runs only when Me's text is numeric. If Me.Center is "abc",
                ' Center is skipped whatever the other side holds. Otherwise the other side's
                ' Center must also convert to a Double.
                If IsNumeric(Me.Center) Then
                    If (CType(Me.Center, Double) <> CType(.Center, Double)) Then Return False
                End If

                If IsNumeric(Me.Top) Then
                    If (CType(Me.Top, Double) <> CType(.Top, Double)) Then Return False
                End If

                ' BottomValue is a Double, so this test always passes and Bottom is always
                ' compared. Non-numeric text on either side counts as 0, so "" and "0" compare
                ' equal.
                If IsNumeric(Me.BottomValue) Then
                    If (Me.BottomValue <> .BottomValue) Then Return False
                End If

                If IsNumeric(Me.Left) Then
                    If (CType(Me.Left, Double) <> CType(.Left, Double)) Then Return False
                End If

                If IsNumeric(Me.Right) Then
                    If (CType(Me.Right, Double) <> CType(.Right, Double)) Then Return False
                End If

            End With

            Return (True)
        End Function

        ''' <summary>
        ''' This sets the same values as the constructor but keeps the existing object, so
        ''' references held elsewhere see the reset.
        ''' </summary>
        Public Sub SetDefault()
            Me.myFrameErase = False
            Me.myCenter = "0"
            Me.myTop = "0"
            Me.myBottom = "0"
            Me.myLeft = "0"
            Me.myRight = "0"
        End Sub

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFrameErase() As Boolean
            Get
                ' "True" or "False" in any case converts, and numeric text also converts, with
                ' nonzero text giving True. The setter stores "True" or "False".
                Return CType(Me.myFrameErase, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myFrameErase = CType(value, String)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property CenterValue() As Double
            Get
                ' Text that IsNumeric rejects, such as "" or "mm", reads as 0. For example, "12.5"
                ' reads as 12.5.
                If (IsNumeric(Me.myCenter)) Then
                    Return CType(Me.myCenter, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                ' Setting the Double replaces the text with VB's string form of the number, so a
                ' later Copy or serialization carries the reformatted text.
                Me.myCenter = CType(value, String)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property TopValue() As Double
            Get
                ' This uses the same parse-or-zero rule for the top margin, so "abc" reads as 0
                ' and "3" reads as 3.
                If (IsNumeric(Me.myTop)) Then
                    Return CType(Me.myTop, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                Me.myTop = CType(value, String)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property BottomValue() As Double
            Get
                If (IsNumeric(Me.myBottom)) Then
                    Return CType(Me.myBottom, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                Me.myBottom = CType(value, String)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property LeftValue() As Double
            Get
                If (IsNumeric(Me.myLeft)) Then
                    Return CType(Me.myLeft, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                Me.myLeft = CType(value, String)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property RightValue() As Double
            Get
                If (IsNumeric(Me.myRight)) Then
                    Return CType(Me.myRight, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                Me.myRight = CType(value, String)
            End Set
        End Property

    End Class

    <Xml.Serialization.XmlType(TypeName:="OriginalImage")> _
    Public Class COriginalImage
        ''' <summary>
        ''' These are candidate texts for Type. The constructor and SetDefault both pick
        ''' TextPrintedPhoto, so a new instance equals a reset one.
        ''' </summary>
        Public Const OriginalImage_Text As String = "Text"
        Public Const OriginalImage_TextPhoto As String = "TextPhoto"
        Public Const OriginalImage_Photo As String = "Photo"
        Public Const OriginalImage_LowContrastOriginal As String = "LowContrastOriginal"
        Public Const OriginalImage_TextPrintedPhoto As String = "TextPrintedPhoto"
        Public Const OriginalImage_PrintedPhoto As String = "PrintedPhoto"
        Public Const OriginalImage_Map As String = "Map"
        Public Const OriginalImage_GenerationCopy As String = "GenerationCopy"
        Public Const OriginalImage_Custom As String = "Custom"

        ''' <summary>	原稿画質 */</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        Private myType As String

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myType = OriginalImage_TextPrintedPhoto
        End Sub

        ''' <summary>
        ''' インスタンス複製
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As COriginalImage
            Dim objForRet As New COriginalImage
            With objForRet
                .Type = Me.Type
            End With
            Return objForRet
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">判定対象インスタンス</param>
        ''' <returns>判定結果</returns>
        Public Overloads Function Equals(ByVal objInfo As COriginalImage) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive: "Text" and "text" differ.
                If Me.Type.Equals(.Type) = False Then Return (False)
            End With
            Return (True)
        End Function

        Public Sub SetDefault()
            ' This restores the constructor's value in place.
            Me.myType = COriginalImage.OriginalImage_TextPrintedPhoto
        End Sub
    End Class

    <Xml.Serialization.XmlType(TypeName:="OriginalOrientation")> _
    Public Class COriginalOrientation

        ''' <summary>
        ''' These are candidate texts for Direction.
        ''' </summary>
        Public Const Direction_Top As String = "Top"
        Public Const Direction_Left As String = "Left"
        Public Const Direction_Right As String = "Right"
        Public Const Direction_Bottom As String = "Bottom"

        ''' <summary>	挿入原稿向き */</summary>
        Public Property Direction() As String
            Get
                Return Me.myDirection
            End Get
            Set(ByVal value As String)
                Me.myDirection = value
            End Set
        End Property
        Private myDirection As String

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The constructor leaves Direction empty, while SetDefault sets "Top". A new instance
            ' is therefore not Equal to one that has been through SetDefault.
            Me.myDirection = ""
        End Sub

        ''' <summary>
        ''' インスタンス複製
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As COriginalOrientation
            Dim objForRet As New COriginalOrientation
            With objForRet
                .Direction = Me.Direction
            End With
            Return objForRet
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">判定対象インスタンス</param>
        ''' <returns>判定結果</returns>
        Public Overloads Function Equals(ByVal objInfo As COriginalOrientation) As Boolean
            With objInfo
                ' An empty Direction equals only another empty Direction.
                If Me.Direction.Equals(.Direction) = False Then Return (False)
            End With
            Return (True)
        End Function

        Public Sub SetDefault()
            Me.myDirection = Direction_Top
        End Sub
    End Class

    <Xml.Serialization.XmlType(TypeName:="OriginalSize")> _
    Public Class COriginalSize
        ''' <summary>
        ''' These are candidate texts for FeedDirection. Only SetDefault assigns one (Sef); the
        ''' constructor leaves the field empty.
        ''' </summary>
        Public Const FeedDirection_SEF As String = "Sef"
        Public Const FeedDirection_LEF As String = "Lef"

        ''' <summary>
        ''' These are candidate texts for SizeCode. The property stores any text, and Equals
        ''' compares it exactly.
        ''' </summary>
        Public Const SizeCode_A3 As String = "A3"
        Public Const SizeCode_B4 As String = "B4"
        Public Const SizeCode_A4 As String = "A4"
        Public Const SizeCode_B5 As String = "B5"
        Public Const SizeCode_A5 As String = "A5"
        Public Const SizeCode_B6 As String = "B6"
        Public Const SizeCode_A6 As String = "A6"
        Public Const SizeCode_Fls1 As String = "Fls1"
        Public Const SizeCode_Fls2 As String = "Fls2"
        Public Const SizeCode_Fls3 As String = "Fls3"
        Public Const SizeCode_Fls4 As String = "Fls4"
        Public Const SizeCode_Fls5 As String = "Fls5"
        Public Const SizeCode_Fls6 As String = "Fls6"
        Public Const SizeCode_In11x17 As String = "In11x17"
        Public Const SizeCode_In8_1_2x14 As String = "In8_1_2x14"
        Public Const SizeCode_In8_1_2x11 As String = "In8_1_2x11"
        Public Const SizeCode_In7_1_4x10_1_2 As String = "In7_1_4x10_1_2"
        Public Const SizeCode_In5_1_2x8_1_2 As String = "In5_1_2x8_1_2"
        Public Const SizeCode_JapanesePostCard As String = "JapanesePostCard"
        Public Const SizeCode_PostCard4x6 As String = "PostCard4x6"
        Public Const SizeCode_A3Wide As String = "A3Wide"
        Public Const SizeCode_A4Wide As String = "A4Wide"
        Public Const SizeCode_A5Wide As String = "A5Wide"
        Public Const SizeCode_B4Wide As String = "B4Wide"
        Public Const SizeCode_B5Wide As String = "B5Wide"
        Public Const SizeCode_In11x17Wide As String = "In11x17Wide"
        Public Const SizeCode_In8_1_2x11Wide As String = "In8_1_2x11Wide"
        Public Const SizeCode_In5_1_2x8_1_2Wide As String = "In5_1_2x8_1_2Wide"
        Public Const SizeCode_11x15 As String = "11x15"
        Public Const SizeCode_11x14 As String = "11x14"
        Public Const SizeCode_8K_1 As String = "8K_1"
        Public Const SizeCode_8K_2 As String = "8K_2"
        Public Const SizeCode_8K_3 As String = "8K_3"
        Public Const SizeCode_8K_4 As String = "8K_4"
        Public Const SizeCode_8K_5 As String = "8K_5"
        Public Const SizeCode_16K_1 As String = "16K_1"
        Public Const SizeCode_16K_2 As String = "16K_2"
        Public Const SizeCode_16K_3 As String = "16K_3"
        Public Const SizeCode_16K_4 As String = "16K_4"
        Public Const SizeCode_16K_5 As String = "16K_5"
        Public Const SizeCode_PhotoE As String = "PhotoE"
        Public Const SizeCode_PhotoL As String = "PhotoL"
        Public Const SizeCode_9x13 As String = "9x13"
        Public Const SizeCode_10x15 As String = "10x15"
        Public Const SizeCode_13x18 As String = "13x18"
        Public Const SizeCode_In4x6 As String = "In4x6"
        Public Const SizeCode_In3x5 As String = "In3x5"
        Public Const SizeCode_In225x325 As String = "In225x325"
        Public Const SizeCode_A3Index As String = "A3Index"
        Public Const SizeCode_A4Index As String = "A4Index"
        Public Const SizeCode_B4Index As String = "B4Index"
        Public Const SizeCode_B5Index As String = "B5Index"
        Public Const SizeCode_In8_1_2x14Index As String = "In8_1_2x14Index"
        Public Const SizeCode_In8_1_2x11Index As String = "In8_1_2x11Index"
        Public Const SizeCode_EnvB5 As String = "EnvB5"
        Public Const SizeCode_EnvCom10 As String = "EnvCom10"
        Public Const SizeCode_EnvC5 As String = "EnvC5"
        Public Const SizeCode_EnvDL As String = "EnvDL"
        Public Const SizeCode_EnvMonarch As String = "EnvMonarch"
        Public Const SizeCode_In12x18 As String = "In12x18"
        Public Const SizeCode_Unknown As String = "Unknown"
        Public Const SizeCode_Custom As String = "Custom"
        Public Const SizeCode_SRA3 As String = "Sra3"
        Public Const SizeCode_EnvC4 As String = "EnvC4"
        Public Const SizeCode_EnvC6 As String = "EnvC6"
        Public Const SizeCode_EnvN3 As String = "EnvN3"
        Public Const SizeCode_EnvN4 As String = "EnvN4"
        Public Const SizeCode_EnvY3 As String = "EnvY3"
        Public Const SizeCode_EnvY4 As String = "EnvY4"
        Public Const SizeCode_EnvK1 As String = "EnvK1"
        Public Const SizeCode_EnvK2 As String = "EnvK2"
        Public Const SizeCode_EnvK3 As String = "EnvK3"

        ''' <summary>	自動設定 */</summary>
        <Xml.Serialization.XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return Me.myAutoInfo
            End Get
            Set(ByVal value As String)
                Me.myAutoInfo = value
            End Set
        End Property
        ''' <summary>
        ''' This field is serialized under the element name "Auto" and holds Boolean text read
        ''' through IsAutoInfo.
        ''' </summary>
        Private myAutoInfo As String

        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal value As String)
                Me.mySizeCode = value
            End Set
        End Property
        Private mySizeCode As String

        ''' <summary>
        ''' This nested object is serialized under the element name "Dimension2". Copy, Equals and
        ''' SetDefault all call into it, so it must not be Nothing.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="Dimension2")> _
        Public Property Dimension() As CDimension2
            Get
                Return Me.myDimension
            End Get
            Set(ByVal value As CDimension2)
                Me.myDimension = value
            End Set
        End Property
        Private myDimension As CDimension2

        Public Property FeedDirection() As String
            Get
                Return Me.myFeedDirection
            End Get
            Set(ByVal value As String)
                Me.myFeedDirection = value
            End Set
        End Property
        Private myFeedDirection As String

        Public Sub New()
            ' True is stored as the text "True". SizeCode and FeedDirection start empty, unlike
            ' after SetDefault.
            Me.myAutoInfo = True
            Me.mySizeCode = ""
            Me.myDimension = New CDimension2
            Me.myFeedDirection = ""
        End Sub

        Public Function Copy() As COriginalSize
            Dim objForRet As New COriginalSize
            With objForRet
                .AutoInfo = Me.AutoInfo
                .SizeCode = Me.SizeCode
                ' The nested object is duplicated through its own Copy, so changing the copy's
                ' Dimension leaves this instance unchanged.
                .Dimension = Me.Dimension.Copy
                .FeedDirection = Me.FeedDirection
            End With
            Return objForRet
        End Function

        Public Overloads Function Equals(ByVal objInfo As COriginalSize) As Boolean
            With objInfo
                ' AutoInfo is compared as a Boolean, so "True" and "true" match. The remaining
                ' fields are compared as exact text, and Dimension through CDimension2.Equals.
                If Me.IsAutoInfo.Equals(.IsAutoInfo) = False Then Return (False)
                If Me.SizeCode.Equals(.SizeCode) = False Then Return (False)
                If Me.Dimension.Equals(.Dimension) = False Then Return (False)
                If Me.FeedDirection.Equals(.FeedDirection) = False Then Return (False)
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' This differs from the constructor: it fills SizeCode with A3 and FeedDirection with Sef
        ''' instead of leaving them empty.
        ''' </summary>
        Public Sub SetDefault()
            Me.myAutoInfo = True
            Me.mySizeCode = COriginalSize.SizeCode_A3
            ' Dimension is reset in place rather than replaced, so any caller holding this
            ' CDimension2 sees the reset.
            Me.myDimension.SetDefault()
            Me.myFeedDirection = COriginalSize.FeedDirection_SEF
        End Sub

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CType accepts "True" and "False" in any case or numeric text. Any other text
                ' raises InvalidCastException.
                Return CType(Me.myAutoInfo, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myAutoInfo = CType(value, String)
            End Set
        End Property
    End Class

    <Xml.Serialization.XmlType(TypeName:="OutputTrayInfo")> _
    Public Class COutputTrayInfo
        ''' <summary>
        ''' Here AutoInfo stays plain text with no Boolean view. Equals compares it exactly, so
        ''' "True" and "true" differ, unlike in COriginalSize.
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                Return Me.myAuto
            End Get
            Set(ByVal value As String)
                Me.myAuto = value
            End Set
        End Property
        Private myAuto As String

        Public Property OutputTrayID() As String
            Get
                Return Me.myOutputTrayID
            End Get
            Set(ByVal value As String)
                Me.myOutputTrayID = value
            End Set
        End Property
        Private myOutputTrayID As String

        Public Sub New()
            ' Both values start empty, and the class has no SetDefault, so empty text is its only
            ' initial state.
            Me.myAuto = ""
            Me.myOutputTrayID = ""
        End Sub

        Public Function Copy() As COutputTrayInfo
            Dim objForRet As New COutputTrayInfo
            With objForRet
                .AutoInfo = Me.AutoInfo
                .OutputTrayID = Me.OutputTrayID
            End With
            Return objForRet
        End Function

        Public Overloads Function Equals(ByVal objInfo As COutputTrayInfo) As Boolean
            With objInfo
                ' Both fields are compared ordinally. objInfo and both of Me's values must not be
                ' Nothing.
                If Me.AutoInfo.Equals(.AutoInfo) = False Then Return (False)
                If Me.OutputTrayID.Equals(.OutputTrayID) = False Then Return (False)
            End With
            Return (True)
        End Function
    End Class

    <Xml.Serialization.XmlType(TypeName:="Overlay")> _
    Public Class COverlay
        ''' <summary>
        ''' With no fields, the serialized element carries no content.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Function Copy() As COverlay
            ' The empty With block copies nothing, so Copy simply returns a fresh instance.
            Dim objForRet As New COverlay
            With objForRet
            End With
            Return objForRet
        End Function

        Public Overloads Function Equals(ByVal objInfo As COverlay) As Boolean
            With objInfo
            End With
            ' Nothing is compared, so any two instances are equal, and objInfo is not even read.
            Return (True)
        End Function
    End Class

    ''' <summary>ページ編集情報</summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.Address.Parameter")> _
    Public Class CPageEditInfo
        ''' <summary>	コンストラクタ */</summary>
        Public Sub New()
        End Sub

        ''' <summary>	複製 */</summary>
        Public Function Copy() As CPageEditInfo
            ' Like COverlay, this class has no state, so Copy returns a new empty instance.
            Dim objForRet As New CPageEditInfo
            With objForRet
            End With
            Return objForRet
        End Function

        ''' <summary>	比較 */</summary>
        Public Overloads Function Equals(ByVal objInfo As CPageEditInfo) As Boolean
            With objInfo
            End With
            ' With no fields to compare, Equals always returns True.
            Return (True)
        End Function

    End Class

    <Xml.Serialization.XmlType(TypeName:="PageStamp")> _
    Public Class CPageStamp
        '日付
        Public Const ComDatePage1 As String = "Page1"
        ''' <summary>
        ''' These are candidate texts for Type. The constructor and SetDefault choose Page1.
        ''' </summary>
        Public Const ComDatePage2 As String = "Page2"
        Public Const ComDatePage3 As String = "Page3"
        Public Const ComDatePage4 As String = "Page4"
        Public Const ComDatePage5 As String = "Page5"
        'スタンプ位置
        Public Const ComPositionLeftTop As String = "LeftTop"
        ''' <summary>
        ''' These nine positions name the cells of a three-by-three grid, with the horizontal part
        ''' first and the vertical part second. CenterBottom is the initial choice.
        ''' </summary>
        Public Const ComPositionCenterTop As String = "CenterTop"
        Public Const ComPositionRightTop As String = "RightTop"
        Public Const ComPositionLeftCenter As String = "LeftCenter"
        Public Const ComPositionCenterCenter As String = "CenterCenter"
        Public Const ComPositionRightCenter As String = "RightCenter"
        Public Const ComPositionLeftBottom As String = "LeftBottom"
        Public Const ComPositionCenterBottom As String = "CenterBottom"
        Public Const ComPositionRightBottom As String = "RightBottom"
        '表紙へのスタンプ付加
        Public Const ComStampCoverOn As String = "On"
        ''' <summary>
        ''' These are candidate texts for StampCover. "On" has the same text as the On constants of
        ''' the two groups below, so one literal matches all three.
        ''' </summary>
        Public Const ComStampCoverFrontOff As String = "FrontOff"
        Public Const ComStampCoverNone As String = "None"
        '表カバーのコピー分割挿入
        Public Const ComStampCopyInsertOn As String = "On"
        ''' <summary>
        ''' These are candidate texts for StampCopyInsert.
        ''' </summary>
        Public Const ComStampCopyInsertOff As String = "Off"
        Public Const ComStampCopyInsertSkip As String = "Skip"
        '白紙ページの挿入
        Public Const ComStampBlankPageInsertOn As String = "On"
        ''' <summary>
        ''' These are candidate texts for StampBlankPageInsert.
        ''' </summary>
        Public Const ComStampBlankPageInsertOff As String = "Off"
        Public Const ComStampBlankPageInsertSkip As String = "Skip"
        '色
        Public Const ComColorRed As String = "Red"
        ''' <summary>
        ''' These are candidate texts for Color. Black is the initial choice.
        ''' </summary>
        Public Const ComColorBlue As String = "Blue"
        Public Const ComColorGreen As String = "Green"
        Public Const ComColorYellow As String = "Yellow"
        Public Const ComColorCyan As String = "Cyan"
        Public Const ComColorMagenta As String = "Magenta"
        Public Const ComColorBlack As String = "Black"
        '文字サイズ
        Public Const ComCharacterSizePoint8 As String = "Point8"
        ''' <summary>
        ''' These are candidate texts for CharacterPoint. Point10 is the initial choice.
        ''' </summary>
        Public Const ComCharacterSizePoint10 As String = "Point10"
        Public Const ComCharacterSizePoint12 As String = "Point12"
        Public Const ComCharacterSizePoint14 As String = "Point14"
        '文字種別
        Public Const CHARACTERTYPE_SERIF As String = "Serif"
        ''' <summary>
        ''' These are candidate texts for CharacterType. The stored text is "SunSerif" exactly, and
        ''' Equals compares it case-sensitively.
        ''' </summary>
        Public Const CHARACTERTYPE_SUNSERIF As String = "SunSerif"

        ''' <summary>有効</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' This holds Boolean text, read and written through IsEnable.
        ''' </summary>
        Private myEnable As String

        ''' <summary>種別</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        Private myType As String

        ''' <summary>開始ページ</summary>
        Public Property StartPage() As String
            Get
                Return Me.myStartPage
            End Get
            Set(ByVal value As String)
                Me.myStartPage = value
            End Set
        End Property
        ''' <summary>
        ''' StartPage and StartChapter are plain text, and Equals compares them exactly, so "1" and
        ''' "01" differ.
        ''' </summary>
        Private myStartPage As String

        ''' <summary>開始章ページ</summary>
        Public Property StartChapter() As String
            Get
                Return Me.myStartChapter
            End Get
            Set(ByVal value As String)
                Me.myStartChapter = value
            End Set
        End Property
        Private myStartChapter As String

        ''' <summary>位置</summary>
        Public Property Position() As String
            Get
                Return Me.myPosition
            End Get
            Set(ByVal value As String)
                Me.myPosition = value
            End Set
        End Property
        Private myPosition As String

        ''' <summary>位置調整</summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return Me.myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                Me.myPositionAdjust = value
            End Set
        End Property
        ''' <summary>
        ''' This is a nested object. Copy, Equals and SetDefault call its members, so it must not be
        ''' Nothing.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust

        ''' <summary>表紙へのスタンプ付加</summary>
        Public Property StampCover() As String
            Get
                Return Me.myStampCover
            End Get
            Set(ByVal value As String)
                Me.myStampCover = value
            End Set
        End Property
        Private myStampCover As String

        ''' <summary>表カバーのコピー分割挿入</summary>
        Public Property StampCopyInsert() As String
            Get
                Return Me.myStampCopyInsert
            End Get
            Set(ByVal value As String)
                Me.myStampCopyInsert = value
            End Set
        End Property
        Private myStampCopyInsert As String

        ''' <summary>白紙ページの挿入</summary>
        Public Property StampBlankPageInsert() As String
            Get
                Return Me.myStampBlankPageInsert
            End Get
            Set(ByVal value As String)
                Me.myStampBlankPageInsert = value
            End Set
        End Property
        Private myStampBlankPageInsert As String

        ''' <summary>色</summary>
        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal value As String)
                Me.myColor = value
            End Set
        End Property
        Private myColor As String

        ''' <summary>文字サイズ</summary>
        Public Property CharacterPoint() As String
            Get
                Return Me.myCharacterPoint
            End Get
            Set(ByVal value As String)
                Me.myCharacterPoint = value
            End Set
        End Property
        Private myCharacterPoint As String

        ''' <summary>文字種別</summary>
        Public Property CharacterType() As String
            Get
                Return Me.myCharacterType
            End Get
            Set(ByVal value As String)
                Me.myCharacterType = value
            End Set
        End Property
        Private myCharacterType As String

        Public Sub New()
            ' VB stores the Boolean False as the text "False".
            Me.myEnable = False
            Me.myType = ComDatePage1
            Me.myStartPage = "1"
            Me.myStartChapter = "1"
            Me.myPosition = ComPositionCenterBottom
            ' Each new stamp gets its own CPositionAdjust, so instances never share one.
            Me.myPositionAdjust = New CPositionAdjust
            ' The literal "On" has the same text as ComStampCoverOn, ComStampCopyInsertOn and
            ' ComStampBlankPageInsertOn.
            Me.myStampCover = "On"
            Me.myStampCopyInsert = "On"
            Me.myStampBlankPageInsert = "On"
            Me.myColor = ComColorBlack
            Me.myCharacterPoint = ComCharacterSizePoint10
            Me.myCharacterType = CPageStamp.CHARACTERTYPE_SERIF
        End Sub

        Public Function Copy() As CPageStamp

            Dim buf As New CPageStamp()
            With buf
                .Enable = Me.Enable
                .Type = Me.Type
                .StartPage = Me.StartPage
                .StartChapter = Me.StartChapter
                .Position = Me.Position
                ' PositionAdjust is duplicated through its own Copy, so the copy can be changed
                ' without affecting this stamp.
                .PositionAdjust = Me.PositionAdjust.Copy()
                .StampCover = Me.StampCover
                .StampCopyInsert = Me.StampCopyInsert
                .StampBlankPageInsert = Me.StampBlankPageInsert
                .Color = Me.Color
                .CharacterPoint = Me.CharacterPoint
                .CharacterType = Me.CharacterType
            End With

            Return (buf)
        End Function

        ''' <summary>
        ''' Each comparison returns at the first difference. objInfo, every string property on Me
        ''' and PositionAdjust must not be Nothing.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CPageStamp) As Boolean

            With objInfo

                ' Enable is compared as a Boolean, so "False" and "false" match. Every other text
                ' field is compared ordinally.
                If Me.IsEnable.Equals(.IsEnable) = False Then Return (False)
                If Me.Type.Equals(.Type) = False Then Return (False)
                If Me.StartPage.Equals(.StartPage) = False Then Return (False)
                If Me.StartChapter.Equals(.StartChapter) = False Then Return (False)
                If Me.Position.Equals(.Position) = False Then Return (False)
                ' The nested position adjustment is compared through CPositionAdjust.Equals.
                If Me.PositionAdjust.Equals(.PositionAdjust) = False Then Return (False)
                If Me.StampCover.Equals(.StampCover) = False Then Return (False)
                If Me.StampCopyInsert.Equals(.StampCopyInsert) = False Then Return (False)
                If Me.StampBlankPageInsert.Equals(.StampBlankPageInsert) = False Then Return (False)
                If Me.Color.Equals(.Color) = False Then Return (False)
                If Me.CharacterPoint.Equals(.CharacterPoint) = False Then Return (False)
                If Me.CharacterType.Equals(.CharacterType) = False Then Return (False)

            End With

            Return (True)
        End Function

        ''' <summary>
        ''' The string fields get the constructor's values again. PositionAdjust is reset in place
        ''' instead of being replaced.
        ''' </summary>
        Public Sub SetDefault()
            Me.myEnable = False
            Me.myType = ComDatePage1
            Me.myStartPage = "1"
            Me.myStartChapter = "1"
            Me.myPosition = ComPositionCenterBottom
            Me.myPositionAdjust.SetDefault()
            Me.myStampCover = "On"
            Me.myStampCopyInsert = "On"
            Me.myStampBlankPageInsert = "On"
            Me.myColor = ComColorBlack
            Me.myCharacterPoint = ComCharacterSizePoint10
            Me.myCharacterType = CPageStamp.CHARACTERTYPE_SERIF
        End Sub

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' "True" or "False" in any case converts, as does numeric text. Any other text
                ' raises InvalidCastException.
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes "True" or "False", which the getter always converts back.
                Me.myEnable = CType(value, String)
            End Set
        End Property

    End Class


End Namespace
