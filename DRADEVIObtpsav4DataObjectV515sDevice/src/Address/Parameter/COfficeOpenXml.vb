' Holds four settings as strings: two on/off switches, a language code and an output type. Public
' constants list the values the class writes itself, but the string setters accept any text. The
' constructor sets Off, En, Off and ImageOnly. Copy and Equals work on these four strings, and the
' two Boolean properties give views of the on/off fields that XmlSerializer skips and that turn
' empty values into Off when read.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    ''' <summary>
    ''' OfficeOpenXmlクロス戦略新設定値
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class COfficeOpenXml

        '''<summary>文字認識設定</summary>
        Private myOcrEnable As String
        ''' <summary>
        ''' COMMON_ON and COMMON_OFF are the only texts the Boolean setters write to OcrEnable and
        ''' DirectionCorrectionSetting, and the getters treat only the exact text "On" as True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        '''<summary>認識言語選択</summary>
        Private mySelectLanguage As String
        ''' <summary>
        ''' SelectLanguage's setter does not check values against these constants; SelectLanguage_En
        ''' is the one the constructor sets.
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
        Public Const SelectLanguage_Ca As String = "Ca"
        Public Const SelectLanguage_Lt As String = "Lt"
        Public Const SelectLanguage_Et As String = "Et"
        Public Const SelectLanguage_Lv As String = "Lv"
        Public Const SelectLanguage_Sl As String = "Sl"
        Public Const SelectLanguage_Ro As String = "Ro"
        Public Const SelectLanguage_Uk As String = "Uk"
        Public Const SelectLanguage_Bg As String = "Bg"
        Public Const SelectLanguage_Hr As String = "Hr"

        '''<summary>文字方向自動補正設定</summary>
        Private myDirectionCorrectionSetting As String

        '''<summary>変換ファイルタイプタイプ</summary>
        Private myOutputType As String
        ''' <summary>
        ''' OutputType_ImageOnly is the constructor default, and the OutputType setter stores any
        ''' text without checking it against these constants.
        ''' </summary>
        Public Const OutputType_TextPreference As String = "TextPreference"
        Public Const OutputType_ImagePreference As String = "ImagePreference"
        Public Const OutputType_ImageAndText As String = "ImageAndText"
        Public Const OutputType_ImageOnly As String = "ImageOnly"
        Public Const OutputType_TextOnly As String = "TextOnly"

        '''<summary>文字認識設定</summary>
        Public Property OcrEnable() As String
            Get
                Return myOcrEnable
            End Get
            Set(ByVal strValue As String)
                myOcrEnable = strValue
            End Set
        End Property

        '''<summary>認識言語選択</summary>
        Public Property SelectLanguage() As String
            Get
                Return mySelectLanguage
            End Get
            Set(ByVal strValue As String)
                mySelectLanguage = strValue
            End Set
        End Property

        '''<summary>文字方向自動補正設定</summary>
        Public Property DirectionCorrectionSetting() As String
            Get
                Return myDirectionCorrectionSetting
            End Get
            Set(ByVal strValue As String)
                myDirectionCorrectionSetting = strValue
            End Set
        End Property

        '''<summary>変換ファイルタイプタイプ</summary>
        Public Property OutputType() As String
            Get
                Return myOutputType
            End Get
            Set(ByVal strValue As String)
                myOutputType = strValue
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'デフォルト値設定
            myOcrEnable = COMMON_OFF
            ' These fields have no initializers, so without these assignments they would start as
            ' Nothing, and Equals on a new instance would raise NullReferenceException.
            mySelectLanguage = SelectLanguage_En
            myDirectionCorrectionSetting = COMMON_OFF
            myOutputType = OutputType_ImageOnly
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COfficeOpenXml
            ' The new instance starts with the constructor defaults, which the With block then
            ' overwrites with this object's four strings.
            Dim officeOpenXml As New COfficeOpenXml()
            With officeOpenXml
                .OcrEnable = OcrEnable
                .SelectLanguage = SelectLanguage
                .DirectionCorrectionSetting = DirectionCorrectionSetting
                .OutputType = OutputType
            End With
            Return officeOpenXml
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COfficeOpenXml) As Boolean
            ' Compares the stored strings directly, so "off" and "Off" differ here even though
            ' IsOcrEnable reads both as False. A Nothing argument, or a Nothing field on this
            ' instance, raises NullReferenceException.
            With objInfo
                If Not Me.OcrEnable.Equals(.OcrEnable) Then Return False
                If Not Me.SelectLanguage.Equals(.SelectLanguage) Then Return False
                If Not Me.DirectionCorrectionSetting.Equals(.DirectionCorrectionSetting) Then Return False
                If Not Me.OutputType.Equals(.OutputType) Then Return False
            End With
            Return True
        End Function

        '認識設定
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOcrEnable() As Boolean
            Get
                ' The getter writes COMMON_OFF back when the field is Nothing or empty, so merely
                ' reading IsOcrEnable changes what OcrEnable, Copy, Equals and serialization see
                ' afterwards; for example, an empty OcrEnable becomes "Off" after one read.
                If String.IsNullOrEmpty(myOcrEnable) = True Then
                    myOcrEnable = COMMON_OFF
                End If
                ' Matching is ordinal: "On" gives True, while "ON", "on" or any other text gives
                ' False and stays stored unchanged.
                If myOcrEnable.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal flagValue As Boolean)
                ' The setter writes only one of the two constants, so a value set through this
                ' property comes back exactly through OcrEnable.
                If flagValue = True Then
                    myOcrEnable = COMMON_ON
                Else
                    myOcrEnable = COMMON_OFF
                End If
            End Set
        End Property

        '文字方向自動補正設定
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDirectionCorrectionSetting() As Boolean
            Get
                ' Same rule as IsOcrEnable: reading this property rewrites a Nothing or empty
                ' DirectionCorrectionSetting to "Off".
                If String.IsNullOrEmpty(myDirectionCorrectionSetting) = True Then
                    myDirectionCorrectionSetting = COMMON_OFF
                End If
                If myDirectionCorrectionSetting.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal flagValue As Boolean)
                ' Writes only COMMON_ON or COMMON_OFF, so after this call Equals compares a known
                ' text.
                If flagValue = True Then
                    myDirectionCorrectionSetting = COMMON_ON
                Else
                    myDirectionCorrectionSetting = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
