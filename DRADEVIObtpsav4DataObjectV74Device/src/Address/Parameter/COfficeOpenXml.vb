' Holds four output options: an OCR switch, an OCR language, a direction-correction switch and an
' output type, all as strings with public constants for their known values. The constructor turns
' both switches off, selects language "En" and sets the output type to "ImageOnly". Copy and
' Equals work field by field. IsOcrEnable and IsDirectionCorrectionSetting give Boolean views of
' the "On"/"Off" text that are not serialized. Their getters replace an empty or Nothing value
' with "Off" before comparing, so reading them can change the stored text.
Option Explicit On

Namespace Address.Parameter

    '2010.10.25			OfficeOpenXML Output Add (Start)
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class COfficeOpenXml
        ''' <summary>
        ''' The switches use "On"/"Off" text, not the "True"/"False" form of the other classes. The
        ''' Boolean views match "On" exactly and case-sensitively.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' These are the language values offered for SelectLanguage. The setter accepts any string,
        ''' so they are not enforced.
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
        ''' These are the values offered for OutputType; the constructor uses OutputType_ImageOnly.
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
            ' The Boolean getters below also write back COMMON_OFF for an empty switch, which
            ' matches this default.
            myOcrEnable = COfficeOpenXml.COMMON_OFF
            mySelectLanguage = COfficeOpenXml.SelectLanguage_En
            myDirectionCorrectionSetting = COfficeOpenXml.COMMON_OFF
            myOutputType = COfficeOpenXml.OutputType_ImageOnly

        End Sub

        ''' <summary>	インスタンス複製	</summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As COfficeOpenXml
            Dim objForRet As New COfficeOpenXml
            ' All four fields are immutable strings, so the copy is fully independent of the
            ' source.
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
            With objInfo
                ' Ordinal, case-sensitive comparison. OcrEnable values "on" and "Off" differ here,
                ' although IsOcrEnable reads both as False. objInfo must not be Nothing.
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
                ' Reading this property writes "Off" into an empty or Nothing field. An instance
                ' with OcrEnable "" therefore no longer equals a copy taken earlier once this is
                ' read, because Equals compares the stored text: "Off" against "".
                If String.IsNullOrEmpty(Me.myOcrEnable) Then Me.myOcrEnable = COMMON_OFF
                ' Only the exact text "On" gives True; "on", "true" and "Off" all give False.
                Return (Me.myOcrEnable.Equals(COMMON_ON))
            End Get
            Set(ByVal value As Boolean)
                ' Always stores one of the two constants, so a value set here comes back as "On"
                ' or "Off" through Equals and serialization.
                If value Then Me.myOcrEnable = COMMON_ON Else Me.myOcrEnable = COMMON_OFF
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
         Public Property IsDirectionCorrectionSetting() As Boolean
            Get
                ' Same write-back as IsOcrEnable: an empty or Nothing setting becomes "Off" on the
                ' first read, and this changes the result of a later Equals against an earlier
                ' copy.
                If String.IsNullOrEmpty(Me.myDirectionCorrectionSetting) Then Me.myDirectionCorrectionSetting = COMMON_OFF
                Return (Me.myDirectionCorrectionSetting.Equals(COMMON_ON))
            End Get
            Set(ByVal value As Boolean)
                ' Stores only COMMON_ON or COMMON_OFF, so the getter's exact match on "On" always
                ' succeeds or fails as intended.
                If value Then Me.myDirectionCorrectionSetting = COMMON_ON Else Me.myDirectionCorrectionSetting = COMMON_OFF
            End Set
        End Property

    End Class

End Namespace
