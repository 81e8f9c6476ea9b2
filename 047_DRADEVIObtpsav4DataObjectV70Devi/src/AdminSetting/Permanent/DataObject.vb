' Permanent administrator settings for power, printing, licence reference, scanning and the
' scanner image area are held here as data objects that XmlSerializer can read and write through
' their public properties. Each class keeps its values in private fields that start at declared
' defaults, and each property passes them through unchanged. Copy builds a new instance with an
' object initializer: nested Parameter objects are copied through their own Copy, and strings are
' assigned directly. The Equals overloads compare members in a fixed order and return False at the
' first difference. The Boolean Is properties are marked XmlIgnore, so only the underlying On/Off
' string reaches the XML.
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CPower
    ''' </summary>
    <XmlType(TypeName:="Power")> _
    Public Class CPower
        ''' <summary>
        ''' Every nested Parameter object is created when the field is declared, so a freshly
        ''' constructed CPower can go straight into Copy or Equals without null checks; the string
        ''' fields start at the class constants instead.
        ''' </summary>
        Private myLowPower As New Parameter.CLowPower
        Private mySleepMode As New Parameter.CSleepMode
        ''' <summary>
        ''' Holds one of the SavePowerKey constants and defaults to LowPower; nothing in this class
        ''' rejects other text, so a value read from XML is kept exactly as written.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower
        ''' <summary>
        ''' FaxPowerSave, FaxScanPowerSave and ElectrostaticSensor store the text On or Off, default
        ''' to Off, and are read and written as Booleans through their matching Is properties.
        ''' </summary>
        Private myFaxPowerSave As String = COMMON_OFF
        Private myAutoPowerOff As New Parameter.CAutoPowerOff
        Private myFaxScanPowerSave As String = COMMON_OFF
        ''' <summary>
        ''' Defaults to SubPowerOff; the setter accepts any string, including ones that are neither
        ''' PowerKeySwitch constant.
        ''' </summary>
        Private myPowerKeySwitch As String = PowerKeySwitch_SubPowerOff
        Private myDeepSleep As New Parameter.CDeepSleep
        Private myElectrostaticSensor As String = COMMON_OFF

        ''' <summary>
        ''' LowPowerモードを使用
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        ''' <summary>
        ''' SleepModeを使用
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        ''' <summary>
        ''' オンまたは使用
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' オフまたは不使用
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' PowerKey割り当てなし
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        ''' <summary>
        ''' PowerKey割り当て：スリープモード
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PowerKeySwitch_Sleep As String = "Sleep"

        ''' <summary>
        ''' Like every property in this class, the setter stores whatever it is given, including
        ''' Nothing; a Nothing here later makes Copy or Equals throw NullReferenceException, because
        ''' both call members on it.
        ''' </summary>
        Public Property LowPower() As Parameter.CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As Parameter.CLowPower)
                myLowPower = Value
            End Set
        End Property

        Public Property SleepMode() As Parameter.CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal Value As Parameter.CSleepMode)
                mySleepMode = Value
            End Set
        End Property

        ''' <summary>
        ''' The stored text is compared ordinally by Equals, so LowPower and lowpower count as
        ''' different settings.
        ''' </summary>
        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal Value As String)
                mySavePowerKey = Value
            End Set
        End Property

        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxPowerSave = Value
            End Set
        End Property

        Public Property AutoPowerOff() As Parameter.CAutoPowerOff
            Get
                Return myAutoPowerOff
            End Get
            Set(ByVal Value As Parameter.CAutoPowerOff)
                myAutoPowerOff = Value
            End Set
        End Property

        Public Property FaxScanPowerSave() As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal Value As String)
                myFaxScanPowerSave = Value
            End Set
        End Property

        Public Property PowerKeySwitch() As String
            Get
                Return myPowerKeySwitch
            End Get
            Set(ByVal Value As String)
                myPowerKeySwitch = Value
            End Set
        End Property

        Public Property DeepSleep() As Parameter.CDeepSleep
            Get
                Return myDeepSleep
            End Get
            Set(ByVal Value As Parameter.CDeepSleep)
                myDeepSleep = Value
            End Set
        End Property

        Public Property ElectrostaticSensor() As String
            Get
                Return myElectrostaticSensor
            End Get
            Set(ByVal Value As String)
                myElectrostaticSensor = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーを返す
        ''' </summary>
        Public Function Copy() As CPower
            ' The object initializer first runs the constructor, which builds default nested
            ' objects, and then replaces each one with a copy of this instance's object, so the
            ' result shares no Parameter object with the source. Strings are reused directly,
            ' because a .NET string cannot be changed in place.
            Return New CPower With
                {
                    .LowPower = LowPower.Copy,
                    .SleepMode = SleepMode.Copy,
                    .SavePowerKey = SavePowerKey,
                    .FaxPowerSave = FaxPowerSave,
                    .AutoPowerOff = AutoPowerOff.Copy,
                    .FaxScanPowerSave = FaxScanPowerSave,
                    .PowerKeySwitch = PowerKeySwitch,
                    .DeepSleep = DeepSleep.Copy,
                    .ElectrostaticSensor = ElectrostaticSensor
                    }
        End Function

        ''' <summary>
        ''' 引数で与えたオブジェクトと内部データを比較し、内容が等しければTrueを返す
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPower) As Boolean
            ' objTarget is only an alias for the argument. Passing Nothing throws
            ' NullReferenceException at the first member access. The nine checks cover all nine
            ' fields in declaration order and return at the first mismatch, so a new field must be
            ' added here and in Copy, or it will be ignored by both.
            Dim objTarget As CPower = objInfo
            If LowPower.Equals(objTarget.LowPower) = False Then
                Return False
            End If
            If SleepMode.Equals(objTarget.SleepMode) = False Then
                Return False
            End If
            ' String.Equals is ordinal and case-sensitive; if this instance's own string is
            ' Nothing, the call itself throws rather than returning False.
            If SavePowerKey.Equals(objTarget.SavePowerKey) = False Then
                Return False
            End If
            If FaxPowerSave.Equals(objTarget.FaxPowerSave) = False Then
                Return False
            End If
            If AutoPowerOff.Equals(objTarget.AutoPowerOff) = False Then
                Return False
            End If
            If FaxScanPowerSave.Equals(objTarget.FaxScanPowerSave) = False Then
                Return False
            End If
            If PowerKeySwitch.Equals(objTarget.PowerKeySwitch) = False Then
                Return False
            End If
            If DeepSleep.Equals(objTarget.DeepSleep) = False Then
                Return False
            End If
            If ElectrostaticSensor.Equals(objTarget.ElectrostaticSensor) = False Then
                Return False
            End If
            ' 一致した場合
            Return True
        End Function

        ''' <value>オン判定</value>
        <XmlIgnore()> _
        Public Property IsFaxPowerSave() As Boolean
            Get
                ' Reading this property has a side effect: a Nothing or empty field is rewritten
                ' to Off. For example, if FaxPowerSave was deserialized as an empty string, one
                ' read returns False and leaves FaxPowerSave as Off, which is what the next
                ' serialization writes.
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    myFaxPowerSave = COMMON_OFF
                End If
                ' Only an exact ordinal match with On returns True; a stored on or ON reads as
                ' False, and the field keeps that text unchanged.
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Setting through the Boolean writes only one of the two constants, so the string
                ' property then holds a value this class recognises.
                If Value Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <value>オン判定</value>
        <XmlIgnore()> _
        Public Property IsFaxScanPowerSave() As Boolean
            Get
                ' Follows the same rule as IsFaxPowerSave: a Nothing or empty field is stored as
                ' Off during the read, and only an exact On reads as True.
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    myFaxScanPowerSave = COMMON_OFF
                End If
                If myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set
        End Property

        ''' <value>オン判定</value>
        <XmlIgnore()> _
        Public Property IsElectrostaticSensor() As Boolean
            Get
                ' The same normalisation applies: reading an empty ElectrostaticSensor returns
                ' False and changes the field to Off.
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    myElectrostaticSensor = COMMON_OFF
                End If
                If myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' CPrintSetting
    ''' </summary>
    Public Class CPrintSetting
        ''' <summary>
        ''' As in CPower, the nested settings objects are created with the field so that Copy and
        ''' Equals can use them immediately; PswcDirectPrint is the only string and starts as an
        ''' empty string.
        ''' </summary>
        Private myGeneralSetting As New Parameter.CGeneralSetting
        Private myPclSetting As New Parameter.CPclSetting
        Private myPsSetting As New Parameter.CPsSetting
        Private myTiffSetting As New Parameter.CTiffSetting
        Private myUsbPrint As New Parameter.CUsbPrint
        ''' <summary>PSWCダイレクト印刷設定</summary>
        Private myPswcDirectPrint As String = ""

        'Driver password setting
        Private myDriverPasswordSetting As New Parameter.CDriverPasswordSetting

        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As Parameter.CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property

        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As Parameter.CPclSetting)
                myPclSetting = Value
            End Set
        End Property

        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As Parameter.CPsSetting)
                myPsSetting = Value
            End Set
        End Property

        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As Parameter.CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property

        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As Parameter.CUsbPrint)
                myUsbPrint = Value
            End Set
        End Property

        ''' <summary>PSWCダイレクト印刷設定</summary>
        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                ' The setter performs no check; the empty default is neither On nor Off, and
                ' IsPswcDirectPrint reads it as True.
                myPswcDirectPrint = Value
            End Set
        End Property

        Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal Value As Parameter.CDriverPasswordSetting)
                myDriverPasswordSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーを返す
        ''' </summary>
        Public Function Copy() As CPrintSetting
            ' The nested settings are copied through their own Copy, so the result shares none of
            ' them with the source; the PswcDirectPrint string is reused as is.
            Return New CPrintSetting With
                {
                    .GeneralSetting = GeneralSetting.Copy,
                    .PclSetting = PclSetting.Copy,
                    .PsSetting = PsSetting.Copy,
                    .TiffSetting = TiffSetting.Copy,
                    .UsbPrint = UsbPrint.Copy,
                    .PswcDirectPrint = PswcDirectPrint,
                    .DriverPasswordSetting = DriverPasswordSetting.Copy}
        End Function

        ''' <summary>
        ''' 引数で与えたオブジェクトと内部データを比較し、内容が等しければTrueを返す
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' All seven fields are compared in declaration order, and the method stops at the
            ' first difference; a Nothing argument throws at the first member access.
            Dim objTarget As CPrintSetting = objInfo
            If GeneralSetting.Equals(objTarget.GeneralSetting) = False Then
                Return False
            End If
            If PclSetting.Equals(objTarget.PclSetting) = False Then
                Return False
            End If
            If PsSetting.Equals(objTarget.PsSetting) = False Then
                Return False
            End If
            If TiffSetting.Equals(objTarget.TiffSetting) = False Then
                Return False
            End If
            If UsbPrint.Equals(objTarget.UsbPrint) = False Then
                Return False
            End If
            ' The comparison uses the raw text, so an empty value and On are unequal even though
            ' IsPswcDirectPrint reads both as True.
            If PswcDirectPrint.Equals(objTarget.PswcDirectPrint) = False Then
                Return False
            End If
            If DriverPasswordSetting.Equals(objTarget.DriverPasswordSetting) = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>PSWCダイレクト印刷設定</summary>
        ''' <value>オン、オフ判定</value>
        <XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact text Off reads as False. The empty default, On, Nothing and any
                ' other text all read as True, and unlike the Is getters in CPower, this getter
                ' never rewrites the field.
                If myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes the literal texts On and Off, which are the same values as
                ' CPower's COMMON_ON and COMMON_OFF.
                If Value Then
                    myPswcDirectPrint = "On"
                Else
                    myPswcDirectPrint = "Off"
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Wraps a single licence group list; Copy and Equals delegate entirely to that list's own Copy
    ''' and Equals.
    ''' </summary>
    Public Class CReferLicenceSetting
        Private myReferLicenceGroupList As New Parameter.CReferLicenceGroupList

        ''' <summary>
        ''' The list is serialized as an array element whose items are named ReferLicenceGroup and
        ''' typed as CReferLicenceGroup, with both the array and its items written without namespace
        ''' qualification.
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
            XmlArrayItem("ReferLicenceGroup", GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = Value
            End Set
        End Property

        Public Function Copy() As CReferLicenceSetting
            ' The new instance gets its own list from ReferLicenceGroupList.Copy; it replaces the
            ' empty list that the field initializer created.
            Return New CReferLicenceSetting With {.ReferLicenceGroupList = ReferLicenceGroupList.Copy}
        End Function

        Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            ' Only the group list is compared, so the result is whatever the list's Equals
            ' returns; a Nothing argument throws NullReferenceException.
            Dim objTarget As CReferLicenceSetting
            objTarget = objInfo
            If ReferLicenceGroupList.Equals(objTarget.ReferLicenceGroupList) = False Then
                Return False
            End If
            Return True
        End Function

    End Class

    ''' <summary>
    ''' CScan
    ''' </summary>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan

        ''' <summary>
        ''' As with the other classes, collections and nested settings are created with the field,
        ''' and string settings start at the matching constants; the type is serialized under the
        ''' XML type name Scan.
        ''' </summary>
        Private myContentSettingList As New Parameter.CContentSettingCollection
        Private mySubjectSettingList As New Parameter.CSubjectSettingCollection

        Private myPrefixSettingList As New Parameter.CPrefixSettingCollection
        Private mySuffixSettingList As New Parameter.CSuffixSettingCollection
        ''' <summary>
        ''' Holds None or one of the No1 to No8 constants, defaulting to None; the setter does not
        ''' check the value against them.
        ''' </summary>
        Private myPrefixSuffixDefaultNo As String = PrefixSuffixDefaultNo_None

        Private myPrintInSending As New Parameter.CPrintInSending

        Private myScanFunction As New Parameter.CScanPermanentFunction

        Private myScanDefault As New Parameter.CScanDefault

        ''' <summary>モノクロ圧縮：圧縮方法</summary>
        Private myCompressMono As String = CompressMono_Mmr

        ''' <summary>IOT:カラー
        ''' PSA:カラー・フルカラー
        ''' </summary>
        Private myCompressJpeg As String = CompressJpeg_Standard

        ''' <summary>
        ''' CompactPdfQuality and CompressJpeg use the same texts Low, Standard and High, so the
        ''' same string can appear in both; only the property tells them apart.
        ''' </summary>
        Private myCompactPdfQuality As String = CompactPdfQuality_Standard


        Private myScanToUsb As New Parameter.CScanToUsb

        ''' <summary>
        ''' Low圧縮PDF圧縮優先
        ''' </summary>
        Private myCompactPDFOperationSetting As String = CompactPDFOperationSetting_ImageQuality

        ''' <summary>
        ''' ADF傾き補正
        ''' </summary>
        Private myADFSkewSetting As String = ADFSkewSetting_On

        ''' <summary>
        ''' OCR優先
        ''' </summary>
        Private myOcrSetting As String = OcrSetting_Speed

        ''' <summary>
        ''' 検索可能PDF言語リスト
        ''' </summary>
        Private mySearchablePdfLanguageList As New Parameter.CSearchablePdfLanguageCollection
        ''' <summary>
        ''' Defaults to Off; the other accepted constants are Low, Middle and High, although the
        ''' setter accepts any text.
        ''' </summary>
        Private myGraphicOutline As String = GraphicOutline_Off

        ''' <summary>
        ''' PDF/A
        ''' </summary>
        Private myPdf_A As String = Pdf_A_1a
        ''' <summary>
        ''' Linearized PDF設定
        ''' </summary>
        Private myLinearizedPdf As String = LinearizedPdf_On

        Private myScanFileNameSetting As New Parameter.CScanFileNameSetting
        Private mySearchablePdfFileNameCreate As New Parameter.CSearchablePdfFileNameCreate


        Private myPreview As New Parameter.CPreview

        ''' <summary>
        ''' CompressMono:Mmr
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompressMono_Mmr As String = "Mmr"
        ''' <summary>
        ''' CompressMono:Mh
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompressMono_Mh As String = "Mh"
        ''' <summary>
        ''' CompressJpeg:Low
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompressJpeg_Low As String = "Low"
        ''' <summary>
        ''' CompressJpeg:Standard
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompressJpeg_Standard As String = "Standard"
        ''' <summary>
        ''' CompressJpeg:High
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompressJpeg_High As String = "High"
        ''' <summary>
        ''' CompactPdfQuality:Low
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompactPdfQuality_Low As String = "Low"
        ''' <summary>
        ''' CompactPdfQuality:Standard
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompactPdfQuality_Standard As String = "Standard"
        ''' <summary>
        ''' CompactPdfQuality:High
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompactPdfQuality_High As String = "High"

        ''' <summary>
        ''' CompactPdfOperationSetting:ImageQuality
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        ''' <summary>
        ''' CompactPdfOperationSetting:Speed
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"


        ''' <summary>
        ''' ADF傾き補正する
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const ADFSkewSetting_On As String = "On"
        ''' <summary>
        ''' ADF傾き補正しない
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const ADFSkewSetting_Off As String = "Off"
        ''' <summary>
        ''' TWAIN指定に従う
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const ADFSkewSetting_Auto As String = "Auto"

        ''' <summary>
        ''' デフォルトなし
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PrefixSuffixDefaultNo_None As String = "None"
        ''' <summary>
        ''' ファイル名設定情報No.1
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PrefixSuffixDefaultNo_No1 As String = "No1"
        ''' <summary>
        ''' ファイル名設定情報No.2
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PrefixSuffixDefaultNo_No2 As String = "No2"
        ''' <summary>
        ''' ファイル名設定情報No.3
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PrefixSuffixDefaultNo_No3 As String = "No3"
        ''' <summary>
        ''' ファイル名設定情報No.4
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PrefixSuffixDefaultNo_No4 As String = "No4"
        ''' <summary>
        ''' ファイル名設定情報No.5
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PrefixSuffixDefaultNo_No5 As String = "No5"
        ''' <summary>
        ''' ファイル名設定情報No.6
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PrefixSuffixDefaultNo_No6 As String = "No6"
        ''' <summary>
        ''' ファイル名設定情報No.7
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PrefixSuffixDefaultNo_No7 As String = "No7"
        ''' <summary>
        ''' ファイル名設定情報No.8
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const PrefixSuffixDefaultNo_No8 As String = "No8"

        ''' <summary>
        ''' PDF/A_1a
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        ''' <summary>
        ''' PDF/A_1b
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        ''' <summary>
        ''' PDF/A オフ
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const Pdf_A_Off As String = "Off"

        ''' <summary>
        ''' Linearized PDF:オン
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const LinearizedPdf_On As String = "On"
        ''' <summary>
        ''' Linearized PDF:オフ
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const LinearizedPdf_Off As String = "Off"

        ''' <summary>
        ''' OCR設定 速度
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const OcrSetting_Speed As String = "Speed"
        ''' <summary>
        ''' OCR設定 精度
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const OcrSetting_Precision As String = "Precision"

        ''' <summary>
        ''' グラフィックアウトライン：オフ
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const GraphicOutline_Off As String = "Off"
        ''' <summary>
        ''' グラフィックアウトライン：低
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const GraphicOutline_Low As String = "Low"
        ''' <summary>
        ''' グラフィックアウトライン：中
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const GraphicOutline_Middle As String = "Middle"
        ''' <summary>
        ''' グラフィックアウトライン：高
        ''' </summary>
        ''' <remarks>意味を持つストリングにせよ</remarks>
        Public Const GraphicOutline_High As String = "High"

        Public Property ContentSettingList() As Parameter.CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal Value As Parameter.CContentSettingCollection)
                myContentSettingList = Value
            End Set
        End Property

        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal Value As Parameter.CSubjectSettingCollection)
                mySubjectSettingList = Value
            End Set
        End Property

        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal Value As Parameter.CPrefixSettingCollection)
                myPrefixSettingList = Value
            End Set
        End Property

        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal Value As Parameter.CSuffixSettingCollection)
                mySuffixSettingList = Value
            End Set
        End Property

        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As Parameter.CPrintInSending)
                myPrintInSending = Value
            End Set
        End Property

        ''' <summary>
        ''' In XML this element is named Function, not ScanFunction. Renaming the property leaves
        ''' the file format unchanged, but changing the attribute would stop previously saved files
        ''' from reading into this property.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanPermanentFunction)
                myScanFunction = Value
            End Set
        End Property

        Public Property ScanDefault() As Parameter.CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal Value As Parameter.CScanDefault)
                myScanDefault = Value
            End Set
        End Property

        ''' <summary>モノクロ圧縮：圧縮方法</summary>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal Value As String)
                myCompressMono = Value
            End Set
        End Property

        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal Value As String)
                myCompressJpeg = Value
            End Set
        End Property

        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal Value As String)
                myCompactPdfQuality = Value
            End Set
        End Property

        Public Property ScanToUsb() As Parameter.CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal Value As Parameter.CScanToUsb)
                myScanToUsb = Value
            End Set
        End Property

        ''' <summary>
        ''' Low圧縮PDF圧縮優先
        ''' </summary>
        Public Property CompactPDFOperationSetting() As String
            Get
                Return myCompactPDFOperationSetting
            End Get
            Set(ByVal Value As String)
                myCompactPDFOperationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ADF傾き補正
        ''' </summary>
        Public Property ADFSkewSetting() As String
            Get
                Return myADFSkewSetting
            End Get
            Set(ByVal Value As String)
                myADFSkewSetting = Value
            End Set
        End Property

        Public Property PrefixSuffixDefaultNo() As String
            Get
                Return myPrefixSuffixDefaultNo
            End Get
            Set(ByVal Value As String)
                myPrefixSuffixDefaultNo = Value
            End Set
        End Property

        ''' <summary>
        ''' OCR優先
        ''' </summary>
        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal Value As String)
                myOcrSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 検索可能PDF言語リスト
        ''' </summary>
        Public Property SearchablePdfLanguageList() As Parameter.CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal Value As Parameter.CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = Value
            End Set
        End Property

        ''' <summary>
        ''' Linearized PDF設定
        ''' </summary>
        Public Property LinearizedPdf() As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal Value As String)
                myLinearizedPdf = Value
            End Set
        End Property

        ''' <summary>
        ''' PDF/A
        ''' </summary>
        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal Value As String)
                myPdf_A = Value
            End Set
        End Property

        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal Value As String)
                myGraphicOutline = Value
            End Set
        End Property

        Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(ByVal Value As Parameter.CScanFileNameSetting)
                myScanFileNameSetting = Value
            End Set
        End Property

        Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
            Get
                Return mySearchablePdfFileNameCreate
            End Get
            Set(ByVal Value As Parameter.CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = Value
            End Set
        End Property

        Public Property Preview() As Parameter.CPreview
            Get
                Return myPreview
            End Get
            Set(ByVal Value As Parameter.CPreview)
                myPreview = Value
            End Set
        End Property

        ''' <summary>
        ''' 引数で与えたオブジェクトと内部データを比較し、内容が等しければTrueを返す
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean
            ' The method runs 22 checks, one for each field, and returns False at the first
            ' mismatch. The string fields use ordinal String.Equals, so ADFSkewSetting values Auto
            ' and auto differ. A field set to Nothing on this instance, or a Nothing argument,
            ' throws NullReferenceException instead of returning False.
            Dim objTarget As CScan = objInfo
            If ContentSettingList.Equals(objTarget.ContentSettingList) = False Then
                Return False
            End If
            If SubjectSettingList.Equals(objTarget.SubjectSettingList) = False Then
                Return False
            End If
            If PrefixSettingList.Equals(objTarget.PrefixSettingList) = False Then
                Return False
            End If
            If SuffixSettingList.Equals(objTarget.SuffixSettingList) = False Then
                Return False
            End If

            If PrintInSending.Equals(objTarget.PrintInSending) = False Then
                Return False
            End If

            If ScanFunction.Equals(objTarget.ScanFunction) = False Then
                Return False
            End If
            If ScanDefault.Equals(objTarget.ScanDefault) = False Then
                Return False
            End If
            If CompressMono.Equals(objTarget.CompressMono) = False Then
                Return False
            End If
            If CompressJpeg.Equals(objTarget.CompressJpeg) = False Then
                Return False
            End If
            If CompactPdfQuality.Equals(objTarget.CompactPdfQuality) = False Then
                Return False
            End If
            If ScanToUsb.Equals(objTarget.ScanToUsb) = False Then
                Return False
            End If
            If PrefixSuffixDefaultNo.Equals(objTarget.PrefixSuffixDefaultNo) = False Then
                Return False
            End If
            If CompactPDFOperationSetting.Equals(objTarget.CompactPDFOperationSetting) = False Then
                Return False
            End If
            If ADFSkewSetting.Equals(objTarget.ADFSkewSetting) = False Then
                Return False
            End If

            If Pdf_A.Equals(objTarget.Pdf_A) = False Then
                Return False
            End If
            If LinearizedPdf.Equals(objTarget.LinearizedPdf) = False Then
                Return False
            End If
            If OcrSetting.Equals(objTarget.OcrSetting) = False Then
                Return False
            End If
            If SearchablePdfLanguageList.Equals(objTarget.SearchablePdfLanguageList) = False Then
                Return False
            End If
            If GraphicOutline.Equals(objTarget.GraphicOutline) = False Then
                Return False
            End If
            If ScanFileNameSetting.Equals(objTarget.ScanFileNameSetting) = False Then
                Return False
            End If
            If SearchablePdfFileNameCreate.Equals(objTarget.SearchablePdfFileNameCreate) = False Then
                Return False
            End If
            If Preview.Equals(objTarget.Preview) = False Then
                Return False
            End If

            ' 一致した場合の処理
            Return True
        End Function

        ''' <summary>
        ''' コピーを返す
        ''' </summary>
        Public Function Copy() As CScan
            ' Every collection and nested object is copied through its own Copy, and every string
            ' is reused directly; all 22 fields appear, so a new field needs an entry here as well
            ' as in Equals.
            Return New CScan With {
                .ContentSettingList = ContentSettingList.Copy,
                .SubjectSettingList = SubjectSettingList.Copy,
                .PrefixSettingList = PrefixSettingList.Copy,
                .SuffixSettingList = SuffixSettingList.Copy,
                .PrintInSending = PrintInSending.Copy,
                .ScanFunction = ScanFunction.Copy,
                .ScanDefault = ScanDefault.Copy,
                .CompressMono = CompressMono,
                .CompressJpeg = CompressJpeg,
                .CompactPdfQuality = CompactPdfQuality,
                .ScanToUsb = ScanToUsb.Copy,
                .PrefixSuffixDefaultNo = PrefixSuffixDefaultNo,
                .CompactPDFOperationSetting = CompactPDFOperationSetting,
                .ADFSkewSetting = ADFSkewSetting,
                .Pdf_A = Pdf_A,
                .LinearizedPdf = LinearizedPdf,
                .OcrSetting = OcrSetting,
                .SearchablePdfLanguageList = SearchablePdfLanguageList.Copy(),
                .GraphicOutline = GraphicOutline,
                .ScanFileNameSetting = ScanFileNameSetting.Copy(),
                .SearchablePdfFileNameCreate = SearchablePdfFileNameCreate.Copy(),
                .Preview = Preview.Copy
            }
        End Function

        ''' <summary>
        ''' Linearized PDF設定 オン判定
        ''' </summary>
        ''' <value>オン判定</value>
        <XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' Unlike the Is getters in CPower, a Nothing or empty value here defaults to On,
                ' which matches the field's declared default; the getter writes that On back into
                ' the field.
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On
                End If
                ' Only an exact On returns True; for example, a stored on reads as False and is
                ' left unchanged.
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only LinearizedPdf_On or LinearizedPdf_Off, so a value set
                ' through the Boolean always matches one of the constants.
                If value Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Unlike the other classes, the fields here get their starting values in the constructor
    ''' rather than in their declarations, and they have no associated constants.
    ''' </summary>
    Public Class CScannerImageArea
        Private myAutoOuterErase As String
        Private myAutoErase As Parameter.CAutoErase
        Private myRepeatAdjust As String
        Private myAdfOuterErase As String

        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal Value As String)
                myAutoOuterErase = Value
            End Set
        End Property
        Public Property AutoErase() As Parameter.CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal Value As Parameter.CAutoErase)
                myAutoErase = Value
            End Set
        End Property
        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal Value As String)
                myRepeatAdjust = Value
            End Set
        End Property
        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal Value As String)
                myAdfOuterErase = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings and a new CAutoErase give a fresh instance non-Nothing members, so
            ' Copy and Equals can call them without throwing.
            myAutoOuterErase = ""
            myAutoErase = New Parameter.CAutoErase
            myRepeatAdjust = ""
            myAdfOuterErase = ""
        End Sub

        ''' <summary>
        ''' 既存のインスタンスから新しいインスタンスを作成する
        ''' </summary>
        Public Function Copy() As CScannerImageArea
            ' The object initializer runs the constructor first and then overwrites all four
            ' members; AutoErase is copied through its own Copy, and the three strings are reused.
            Return New CScannerImageArea With
                {
                    .AutoOuterErase = AutoOuterErase,
                    .AutoErase = AutoErase.Copy,
                    .RepeatAdjust = RepeatAdjust,
                    .AdfOuterErase = AdfOuterErase
                }
        End Function

        ''' <summary>
        ''' 引数で与えたオブジェクトと内部データを比較し、内容が等しければTrueを返す
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean

            ' The four members are compared in declaration order with ordinal string comparison;
            ' an AutoErase or string set to Nothing on this instance, or a Nothing argument, makes
            ' the call throw NullReferenceException.
            Dim objTarget As CScannerImageArea = objInfo
            If AutoOuterErase.Equals(objTarget.AutoOuterErase) = False Then
                Return False
            End If
            If AutoErase.Equals(objTarget.AutoErase) = False Then
                Return False
            End If
            If RepeatAdjust.Equals(objTarget.RepeatAdjust) = False Then
                Return False
            End If
            If AdfOuterErase.Equals(objTarget.AdfOuterErase) = False Then
                Return False
            End If
            ' 一致した場合
            Return True
        End Function
    End Class
End Namespace
