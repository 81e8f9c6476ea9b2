' Holds administrator print, licence, power, scan and scanner image-area settings as data classes
' that XML serialization reads and writes. Each of the five classes fills every member with a
' default in its constructor. Each one's Copy builds a fresh instance and replaces each member:
' nested settings come from that member's own Copy, and strings are assigned directly. Each one's
' Equals compares member by member and stops at the first mismatch. Several On/Off values are
' stored as text, with an XmlIgnore Boolean wrapper over the same field, so only the text is
' serialized.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

#Region "CPrintSetting"
    ''' <summary>
    ''' Groups the print sub-settings into one object. Copy and Equals call a method on every member
    ''' without checking for Nothing, so each member must stay non-null for the whole life of an
    ''' instance.
    ''' </summary>
    Public Class CPrintSetting
        Private myGeneralSetting As CGeneralSetting
        Private myPclSetting As CPclSetting
        Private myPsSetting As CPsSetting
        Private myTiffSetting As CTiffSetting
        Private myUsbPrint As CUsbPrint
        ''' <summary>
        ''' Stored as text so it serializes as-is. IsPswcDirectPrint is a Boolean view of this same
        ''' field, so writing either one changes the other.
        ''' </summary>
        Private myPswcDirectPrint As String
        Private myDriverPasswordSetting As CDriverPasswordSetting

        Public Property GeneralSetting() As CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal value As CGeneralSetting)
                myGeneralSetting = value
            End Set
        End Property

        Public Property PclSetting() As CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal value As CPclSetting)
                myPclSetting = value
            End Set
        End Property

        Public Property PsSetting() As CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal value As CPsSetting)
                myPsSetting = value
            End Set
        End Property

        Public Property TiffSetting() As CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal value As CTiffSetting)
                myTiffSetting = value
            End Set
        End Property

        Public Property UsbPrint() As CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal value As CUsbPrint)
                myUsbPrint = value
            End Set
        End Property

        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal value As String)
                myPswcDirectPrint = value
            End Set
        End Property

        Public Property DriverPasswordSetting() As CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal value As CDriverPasswordSetting)
                myDriverPasswordSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Gives every member a value. This lets a freshly built instance, including the one Copy
        ''' creates, be compared and copied without a null check on any member.
        ''' </summary>
        Public Sub New()
            ' --- >> 新規機能対応
            myGeneralSetting = New CGeneralSetting
            myPclSetting = New CPclSetting
            myPsSetting = New CPsSetting

            myTiffSetting = New CTiffSetting

            myUsbPrint = New CUsbPrint

            ' This goes through the property but has the same effect as writing the field. The
            ' starting text is neither "On" nor "Off". IsPswcDirectPrint treats everything except
            ' "Off" as True, so a new instance reports True until a value is set.
            PswcDirectPrint = ""

            myDriverPasswordSetting = New CDriverPasswordSetting()
            ' --- << 新規機能対応
        End Sub

        ''' <summary>
        ''' 他のオブジェクトからの値コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintSetting
            'インスタンス生成
            Dim objInfo As New CPrintSetting

            ' The New call above has already built default members. Each one is now overwritten.
            ' Nested settings take whatever their own Copy returns. The string is shared, which is
            ' harmless because .NET strings are immutable.
            With objInfo
                ' --- >> 新規機能対応
                .GeneralSetting = Me.GeneralSetting.Copy()
                .PclSetting = Me.PclSetting.Copy()
                .PsSetting = Me.PsSetting.Copy()

                .TiffSetting = Me.TiffSetting.Copy()

                .UsbPrint = Me.UsbPrint.Copy

                .PswcDirectPrint = Me.PswcDirectPrint

                .DriverPasswordSetting = Me.DriverPasswordSetting.Copy
                ' --- << 新規機能対応

            End With

            ' インスタンスを返す
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks members in declaration order and returns False on the first difference, so True
        ''' means every member matched. objInfo must not be Nothing, because the first member access
        ''' inside With would raise NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            With objInfo

                ' --- >> 新規機能対応
                If Not Me.GeneralSetting.Equals(.GeneralSetting) Then Return False
                If Not Me.PclSetting.Equals(.PclSetting) Then Return False
                If Not Me.PsSetting.Equals(.PsSetting) Then Return False

                If Not Me.TiffSetting.Equals(.TiffSetting) Then Return False

                If Not Me.UsbPrint.Equals(.UsbPrint) Then Return False

                ' String.Equals is an ordinal, case-sensitive comparison, so "on" and "On" differ.
                ' If the other side is Nothing, the result is False. If this side is Nothing, the
                ' call throws.
                If Not Me.PswcDirectPrint.Equals(.PswcDirectPrint) Then Return False

                If Not Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) Then Return False
                ' --- << 新規機能対応

            End With

            Return True
        End Function

        ''' <summary>
        ''' Excluded from XML, so only PswcDirectPrint is written out. This avoids storing the same
        ''' flag twice.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact text "Off" gives False. Nothing, the constructor's starting
                ' value, "On" and any other text all give True. This is the opposite fallback to
                ' the wrappers in CPower, which treat anything but "On" as False.
                If Me.myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off". Any other text read in from XML is therefore replaced
                ' by one of these two values after a single set.
                If value Then
                    Me.myPswcDirectPrint = "On"
                Else
                    Me.myPswcDirectPrint = "Off"
                End If
            End Set
        End Property
    End Class
#End Region

#Region "CReferLicenceSetting"
    ''' <summary>
    ''' Wraps one licence-group list so it can be copied, compared and serialized as a unit.
    ''' </summary>
    Public Class CReferLicenceSetting
        Private myReferLicenceGroupList As CReferLicenceGroupList

        ''' <summary>
        ''' Serializes the list as an array element named after the property. Each item becomes a
        ''' ReferLicenceGroup element of type CReferLicenceGroup, and neither the array nor the
        ''' items are namespace-qualified.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         System.Xml.Serialization.XmlArrayItemAttribute("ReferLicenceGroup", GetType(CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal value As CReferLicenceGroupList)
                myReferLicenceGroupList = value
            End Set
        End Property

        ''' <summary>
        ''' Starts with an empty list rather than Nothing. Copy and Equals call methods on the list
        ''' directly.
        ''' </summary>
        Public Sub New()
            myReferLicenceGroupList = New CReferLicenceGroupList
        End Sub

        ''' <summary>
        ''' 他のオブジェクトからの値コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReferLicenceSetting
            'インスタンス生成
            Dim objInfo As New CReferLicenceSetting

            With objInfo
                ' The copy's list is whatever the list type's Copy returns. How deep that copy
                ' goes is decided by that type.
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With

            ' インスタンスを返す
            Return objInfo
        End Function

        ''' <summary>
        ''' Delegates the whole comparison to the list's Equals. Whether order or count matter is
        ''' decided there. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            With objInfo
                If Not Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "CPowerSave"
    ''' <summary>
    ''' Fixes the XML type name as "Power" instead of the class name, so renaming the class does not
    ''' change the serialized type name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("Power")> _
    Public Class CPower
        Private myLowPower As CLowPower
        Private mySleepMode As CSleepMode
        ''' <summary>
        ''' Holds one of the SavePowerKey_ texts. The constructor starts it at
        ''' SavePowerKey_LowPower.
        ''' </summary>
        Private mySavePowerKey As String
        ''' <summary>
        ''' The fax and sensor flags are stored as COMMON_ON or COMMON_OFF text. Their Is* wrappers
        ''' turn that text into a Boolean.
        ''' </summary>
        Private myFaxPowerSave As String
        Private myAutoPowerOff As CAutoPowerOff
        Private myFaxScanPowerSave As String
        ''' <summary>
        ''' Holds one of the PowerKeySwitch_ texts. The default is PowerKeySwitch_SubPowerOff.
        ''' </summary>
        Private myPowerKeySwitch As String
        Private myDeepSleep As CDeepSleep
        Private myElectrostaticSensor As String

        ' 共通
        Public Const SavePowerKey_LowPower As String = "LowPower"
        Public Const SavePowerKey_SleepMode As String = "SleepMode"
        ''' <summary>
        ''' These are the only two texts the Is* setters write. The getters test for COMMON_ON
        ''' exactly, case-sensitive.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ' for bizhub Pro 1200
        Public Const PowerKeySwitch_SubPowerOff As String = "SubPowerOff"
        Public Const PowerKeySwitch_Sleep As String = "Sleep"
        ' for bizhub Pro 1200

        ' 共通
        Public Property LowPower() As CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal value As CLowPower)
                myLowPower = value
            End Set
        End Property

        Public Property SleepMode() As CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal value As CSleepMode)
                mySleepMode = value
            End Set
        End Property

        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal value As String)
                mySavePowerKey = value
            End Set
        End Property

        Public Property FaxPowerSave() As String
            Get
                Return myFaxPowerSave
            End Get
            Set(ByVal value As String)
                myFaxPowerSave = value
            End Set
        End Property

        Public Property AutoPowerOff() As CAutoPowerOff
            Get
                Return myAutoPowerOff
            End Get
            Set(ByVal value As CAutoPowerOff)
                myAutoPowerOff = value
            End Set
        End Property

        Public Property FaxScanPowerSave() As String
            Get
                Return myFaxScanPowerSave
            End Get
            Set(ByVal value As String)
                myFaxScanPowerSave = value
            End Set
        End Property

        Public Property PowerKeySwitch() As String
            Get
                Return myPowerKeySwitch
            End Get
            Set(ByVal value As String)
                myPowerKeySwitch = value
            End Set
        End Property

        ' 共通
        Public Property DeepSleep() As CDeepSleep
            Get
                Return myDeepSleep
            End Get
            Set(ByVal value As CDeepSleep)
                myDeepSleep = value
            End Set
        End Property

        Public Property ElectrostaticSensor() As String
            Get

                Return Me.myElectrostaticSensor

            End Get
            Set(ByVal value As String)

                Me.myElectrostaticSensor = value

            End Set
        End Property

        ''' <summary>
        ''' Nested settings start as new objects and text flags start at their named defaults. Every
        ''' member is therefore non-null, which Copy and Equals depend on.
        ''' </summary>
        Public Sub New()
            myLowPower = New CLowPower
            mySleepMode = New CSleepMode
            mySavePowerKey = SavePowerKey_LowPower
            myFaxPowerSave = COMMON_OFF
            myAutoPowerOff = New CAutoPowerOff
            myFaxScanPowerSave = COMMON_OFF
            myPowerKeySwitch = PowerKeySwitch_SubPowerOff

            myDeepSleep = New CDeepSleep
            myElectrostaticSensor = COMMON_OFF
        End Sub

        ''' <summary>
        ''' 他のオブジェクトからの値コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPower

            'インスタンス生成
            Dim objInfo As New CPower

            ' Nested power settings are replaced with their own Copy result. The five text members
            ' are assigned directly.
            With objInfo
                .LowPower = Me.LowPower.Copy
                .SleepMode = Me.SleepMode.Copy
                .SavePowerKey = Me.SavePowerKey
                .FaxPowerSave = Me.FaxPowerSave
                .AutoPowerOff = Me.AutoPowerOff.Copy
                .FaxScanPowerSave = Me.FaxScanPowerSave
                .PowerKeySwitch = Me.PowerKeySwitch

                .DeepSleep = Me.DeepSleep.Copy

                .ElectrostaticSensor = Me.ElectrostaticSensor
            End With

            ' インスタンスを返す
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares all nine members in order and returns False on the first mismatch. A Nothing
        ''' member on this instance throws. A Nothing string on objInfo's side only gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPower) As Boolean

            With objInfo
                If Not Me.LowPower.Equals(.LowPower) Then Return False
                If Not Me.SleepMode.Equals(.SleepMode) Then Return False
                If Not Me.SavePowerKey.Equals(.SavePowerKey) Then Return False
                If Not Me.FaxPowerSave.Equals(.FaxPowerSave) Then Return False
                If Not Me.AutoPowerOff.Equals(.AutoPowerOff) Then Return False
                If Not Me.FaxScanPowerSave.Equals(.FaxScanPowerSave) Then Return False
                If Not Me.PowerKeySwitch.Equals(.PowerKeySwitch) Then Return False

                If Not Me.DeepSleep.Equals(.DeepSleep) Then Return False
                If Not Me.ElectrostaticSensor.Equals(.ElectrostaticSensor) Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' Boolean view of FaxPowerSave, kept out of XML so the text member alone is stored.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> Public Property IsFaxPowerSave() As Boolean

            Get
                '--------------------------------------------------------------------
                ' 空値またはデータ長が0か
                '--------------------------------------------------------------------
                If myFaxPowerSave Is Nothing OrElse myFaxPowerSave.Length = 0 Then
                    ' Reading this property writes to the field. For example, if FaxPowerSave is
                    ' Nothing, a read returns False and leaves FaxPowerSave as "Off". A later
                    ' Equals against an instance holding "Off" then gives True, where before the
                    ' read it would have thrown.
                    myFaxPowerSave = COMMON_OFF
                End If

                '--------------------------------------------------------------------
                ' 実際の値が"On"か？
                '--------------------------------------------------------------------
                If myFaxPowerSave.Equals(COMMON_ON) Then
                    ' Only the exact text "On" gives True. "on", "ON" or any other text gives
                    ' False, although that text stays stored unchanged.
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myFaxPowerSave = COMMON_ON
                Else
                    myFaxPowerSave = COMMON_OFF
                End If
            End Set

        End Property
        ''' <summary>
        ''' Same pattern as IsFaxPowerSave, applied to FaxScanPowerSave.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> Public Property IsFaxScanPowerSave() As Boolean

            Get
                '--------------------------------------------------------------------
                ' 空値またはデータ長が0か
                '--------------------------------------------------------------------
                If myFaxScanPowerSave Is Nothing OrElse myFaxScanPowerSave.Length = 0 Then
                    ' This write happens on read, so the serialized and compared value can change
                    ' just because the flag was queried.
                    myFaxScanPowerSave = COMMON_OFF
                End If

                '--------------------------------------------------------------------
                ' 実際の値が"On"か？
                '--------------------------------------------------------------------
                If myFaxScanPowerSave.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myFaxScanPowerSave = COMMON_ON
                Else
                    myFaxScanPowerSave = COMMON_OFF
                End If
            End Set

        End Property
        ''' <summary>
        ''' Same pattern again, for ElectrostaticSensor. Missing text reads as off and is stored as
        ''' "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> Public Property IsElectrostaticSensor() As Boolean

            Get
                '--------------------------------------------------------------------
                ' 空値またはデータ長が0か
                '--------------------------------------------------------------------
                If myElectrostaticSensor Is Nothing OrElse myElectrostaticSensor.Length = 0 Then
                    ' As with the other wrappers, the getter replaces Nothing or empty text in the
                    ' field before it compares.
                    myElectrostaticSensor = COMMON_OFF
                End If

                '--------------------------------------------------------------------
                ' 実際の値が"On"か？
                '--------------------------------------------------------------------
                If myElectrostaticSensor.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myElectrostaticSensor = COMMON_ON
                Else
                    myElectrostaticSensor = COMMON_OFF
                End If
            End Set

        End Property
    End Class
#End Region

#Region "CScan"
    ''' <summary>
    ''' Fixes the XML type name as "Scan" instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("Scan")> _
    Public Class CScan
        ''' <summary>
        ''' The four text-setting collections are separate objects. Copy and Equals handle each one
        ''' through that collection's own methods.
        ''' </summary>
        Private myContentSettingList As CContentSettingCollection
        Private mySubjectSettingList As CSubjectSettingCollection
        Private myPrefixSettingList As CPrefixSettingCollection
        Private mySuffixSettingList As CSuffixSettingCollection
        ''' <summary>
        ''' Holds PrefixSuffixDefaultNo_None or one of No1 through No8. The constructor starts it at
        ''' None.
        ''' </summary>
        Private myPrefixSuffixDefaultNo As String
        Private myPrintInSending As CPrintInSending
        Private myScanFunction As CScanPermanentFunction
        Private myScanDefault As CScanDefault
        Private myCompressMono As String
        Private myCompressJpeg As String
        Private myCompactPdfQuality As String
        Private myScanToUsb As CScanToUsb
        Private myCompactPDFOperationSetting As String
        Private myOcrSetting As String
        Private mySearchablePdfLanguageList As CSearchablePdfLanguageCollection
        Private myGraphicOutline As String
        Private myPdf_A As String
        Private myLinearizedPdf As String
        Private myScanFileNameSetting As CScanFileNameSetting
        Private mySearchablePdfFileNameCreate As CSearchablePdfFileNameCreate
        Private myPreview As CPreview

        ''' <summary>
        ''' The JPEG compression and compact PDF quality groups use the same texts, Low, Standard
        ''' and High. A stored value alone does not show which setting it belongs to.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"
        Public Const CompactPDFOperationSetting_ImageQuality As String = "ImageQuality"
        Public Const CompactPDFOperationSetting_Speed As String = "Speed"

        Public Const PrefixSuffixDefaultNo_None As String = "None"
        Public Const PrefixSuffixDefaultNo_No1 As String = "No1"
        Public Const PrefixSuffixDefaultNo_No2 As String = "No2"
        Public Const PrefixSuffixDefaultNo_No3 As String = "No3"
        Public Const PrefixSuffixDefaultNo_No4 As String = "No4"
        Public Const PrefixSuffixDefaultNo_No5 As String = "No5"
        Public Const PrefixSuffixDefaultNo_No6 As String = "No6"
        Public Const PrefixSuffixDefaultNo_No7 As String = "No7"
        Public Const PrefixSuffixDefaultNo_No8 As String = "No8"

        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        ''' <summary>
        ''' Pdf_A_Off uses the same text as the "Off" values elsewhere. Pdf_A has no Boolean
        ''' wrapper, so its three texts are compared as plain strings.
        ''' </summary>
        Public Const Pdf_A_Off As String = "Off"

        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"

        ''' <summary>
        ''' OcrSetting and CompactPDFOperationSetting both use the text "Speed". The two are kept in
        ''' separate members.
        ''' </summary>
        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"

        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"

        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal value As CContentSettingCollection)
                myContentSettingList = value
            End Set
        End Property

        Public Property SubjectSettingList() As CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal value As CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
        End Property

        Public Property PrefixSettingList() As CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal value As CPrefixSettingCollection)
                myPrefixSettingList = value
            End Set
        End Property

        Public Property SuffixSettingList() As CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal value As CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
        End Property

        Public Property PrintInSending() As CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal value As CPrintInSending)
                myPrintInSending = value
            End Set
        End Property

        ''' <summary>
        ''' Serializes under the element name "Function" instead of the property name. Renaming the
        ''' property does not change the XML, but changing ElementName does.
        ''' </summary>
        <System.Xml.Serialization.XmlElement([ElementName]:="Function")> _
        Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As CScanPermanentFunction)
                myScanFunction = value
            End Set
        End Property

        Public Property ScanDefault() As CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal value As CScanDefault)
                myScanDefault = value
            End Set
        End Property

        Public Property CompressMono() As String
            Get
                Return Me.myCompressMono
            End Get
            Set(ByVal value As String)
                Me.myCompressMono = value
            End Set
        End Property
        Public Property CompressJpeg() As String
            Get
                Return Me.myCompressJpeg
            End Get
            Set(ByVal value As String)
                Me.myCompressJpeg = value
            End Set
        End Property

        Public Property CompactPdfQuality() As String
            Get
                Return Me.myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                Me.myCompactPdfQuality = value
            End Set
        End Property

        Public Property ScanToUsb() As CScanToUsb
            Get
                Return Me.myScanToUsb
            End Get
            Set(ByVal value As CScanToUsb)
                Me.myScanToUsb = value
            End Set
        End Property

        Public Property CompactPDFOperationSetting() As String
            Get
                Return Me.myCompactPDFOperationSetting
            End Get
            Set(ByVal value As String)
                Me.myCompactPDFOperationSetting = value
            End Set
        End Property

        Public Property PrefixSuffixDefaultNo() As String
            Get
                Return Me.myPrefixSuffixDefaultNo
            End Get
            Set(ByVal value As String)
                Me.myPrefixSuffixDefaultNo = value
            End Set
        End Property

        Public Property OcrSetting() As String
            Get
                Return Me.myOcrSetting
            End Get
            Set(ByVal value As String)
                Me.myOcrSetting = value
            End Set
        End Property

        Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
            Get
                Return Me.mySearchablePdfLanguageList
            End Get
            Set(ByVal value As CSearchablePdfLanguageCollection)
                Me.mySearchablePdfLanguageList = value
            End Set
        End Property

        Public Property LinearizedPdf() As String
            Get
                Return Me.myLinearizedPdf
            End Get
            Set(ByVal value As String)
                Me.myLinearizedPdf = value
            End Set
        End Property

        Public Property Pdf_A() As String
            Get
                Return Me.myPdf_A
            End Get
            Set(ByVal value As String)
                Me.myPdf_A = value
            End Set
        End Property

        Public Property GraphicOutline() As String
            Get
                Return Me.myGraphicOutline
            End Get
            Set(ByVal value As String)
                Me.myGraphicOutline = value
            End Set
        End Property

        Public Property ScanFileNameSetting() As CScanFileNameSetting
            Get
                Return Me.myScanFileNameSetting
            End Get
            Set(ByVal value As CScanFileNameSetting)
                Me.myScanFileNameSetting = value
            End Set
        End Property

        Public Property SearchablePdfFileNameCreate() As CSearchablePdfFileNameCreate
            Get
                Return Me.mySearchablePdfFileNameCreate
            End Get
            Set(ByVal value As CSearchablePdfFileNameCreate)
                Me.mySearchablePdfFileNameCreate = value
            End Set
        End Property

        Public Property Preview() As CPreview
            Get

                Return Me.myPreview

            End Get
            Set(ByVal value As CPreview)

                Me.myPreview = value

            End Set
        End Property

        ''' <summary>
        ''' Gives every collection and nested setting a new object and every text member a named
        ''' constant. Copy and Equals on a new instance then find no Nothing member.
        ''' </summary>
        Public Sub New()
            myContentSettingList = New CContentSettingCollection
            mySubjectSettingList = New CSubjectSettingCollection
            myPrefixSettingList = New CPrefixSettingCollection
            mySuffixSettingList = New CSuffixSettingCollection
            myPrintInSending = New CPrintInSending
            myScanFunction = New CScanPermanentFunction
            myScanDefault = New CScanDefault
            myCompressMono = CompressMono_Mmr
            myCompressJpeg = CompressJpeg_Standard
            myCompactPdfQuality = CompactPdfQuality_Standard
            myScanToUsb = New CScanToUsb
            myCompactPDFOperationSetting = CompactPDFOperationSetting_ImageQuality
            myPrefixSuffixDefaultNo = PrefixSuffixDefaultNo_None
            myOcrSetting = OcrSetting_Speed
            mySearchablePdfLanguageList = New CSearchablePdfLanguageCollection
            myGraphicOutline = GraphicOutline_Off
            ' PDF/A starts at 1a, linearized PDF starts on and OCR starts at Speed.
            ' IsLinearizedPdf uses the same default when the text is missing.
            myPdf_A = Pdf_A_1a
            myLinearizedPdf = LinearizedPdf_On
            myScanFileNameSetting = New CScanFileNameSetting
            mySearchablePdfFileNameCreate = New CSearchablePdfFileNameCreate
            myPreview = New CPreview
        End Sub

        ''' <summary>
        ''' 他のオブジェクトからの値コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScan

            'インスタンス生成
            Dim objInfo As New CScan

            ' Collections and nested settings are replaced with their own Copy results. Text
            ' settings are assigned directly. Every member must be non-null on this instance.
            With objInfo
                .ContentSettingList = Me.ContentSettingList.Copy()
                .SubjectSettingList = Me.SubjectSettingList.Copy
                .PrefixSettingList = Me.PrefixSettingList.Copy
                .SuffixSettingList = Me.SuffixSettingList.Copy
                .PrintInSending = Me.PrintInSending.Copy()
                .ScanFunction = Me.ScanFunction.Copy()
                .ScanDefault = Me.ScanDefault.Copy()


                .CompressMono = Me.CompressMono
                .CompressJpeg = Me.CompressJpeg
                .CompactPdfQuality = Me.CompactPdfQuality
                .ScanToUsb = Me.ScanToUsb.Copy()
                .PrefixSuffixDefaultNo = Me.PrefixSuffixDefaultNo
                .CompactPDFOperationSetting = Me.CompactPDFOperationSetting

                .Pdf_A = Me.Pdf_A

                .LinearizedPdf = Me.LinearizedPdf

                .OcrSetting = Me.OcrSetting

                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy

                .GraphicOutline = Me.GraphicOutline

                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy()

                .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy()

                .Preview = Me.Preview.Copy

            End With

            ' インスタンスを返す
            Return objInfo
        End Function

        ''' <summary>
        ''' Walks all twenty-one members and returns False at the first difference, so a True result
        ''' needs every collection, nested setting and text to match. Text comparisons are ordinal
        ''' and case-sensitive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScan) As Boolean

            With objInfo

                If Not Me.ContentSettingList.Equals(.ContentSettingList) Then Return False

                If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then Return False

                If Not Me.PrefixSettingList.Equals(.PrefixSettingList) Then Return False

                If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then Return False

                If Not Me.PrintInSending.Equals(.PrintInSending) Then Return False

                If Not Me.ScanFunction.Equals(.ScanFunction) Then Return False

                If Not Me.ScanDefault.Equals(.ScanDefault) Then Return False

                If Not Me.CompressMono.Equals(.CompressMono) Then Return False
                If Not Me.CompressJpeg.Equals(.CompressJpeg) Then Return False
                If Not Me.CompactPdfQuality.Equals(.CompactPdfQuality) Then Return False

                If Not Me.ScanToUsb.Equals(.ScanToUsb) Then Return False

                If Not Me.PrefixSuffixDefaultNo.Equals(.PrefixSuffixDefaultNo) Then Return False
                If Not Me.CompactPDFOperationSetting.Equals(.CompactPDFOperationSetting) Then Return False

                If Not Me.Pdf_A.Equals(.Pdf_A) Then Return False

                If Not Me.LinearizedPdf.Equals(.LinearizedPdf) Then Return False
                If Not Me.OcrSetting.Equals(.OcrSetting) Then Return False

                If Not Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then Return False

                If Not Me.GraphicOutline.Equals(.GraphicOutline) Then Return False

                If Not Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) Then Return False

                If Not Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then Return False

                If Not Me.Preview.Equals(.Preview) Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' Boolean view of LinearizedPdf, excluded from XML. Unlike the CPower wrappers, missing
        ''' text here falls back to on, matching the constructor default.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> Public Property IsLinearizedPdf() As Boolean

            Get
                '--------------------------------------------------------------------
                ' 空値またはデータ長が0か
                '--------------------------------------------------------------------
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    ' Writes to the field during a read. For example, if LinearizedPdf is Nothing,
                    ' the read returns True and leaves LinearizedPdf as "On", which Copy, Equals
                    ' and serialization then see.
                    myLinearizedPdf = LinearizedPdf_On
                End If

                '--------------------------------------------------------------------
                ' 実際の値が"On"か？
                '--------------------------------------------------------------------
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    ' Only the exact text "On" gives True. "Off", "on" or any other text gives
                    ' False.
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes only LinearizedPdf_On or LinearizedPdf_Off, so setting this once replaces
                ' any other stored text.
                If value Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set

        End Property
    End Class
#End Region


#Region "CScannerImageArea"
    ''' <summary>
    ''' Three text settings and one nested erase setting. All of them are copied and compared like
    ''' the other classes here.
    ''' </summary>
    Public Class CScannerImageArea
        Private myAutoOuterErase As String
        Private myAutoErase As CAutoErase
        Private myRepeatAdjust As String
        Private myAdfOuterErase As String

        Public Property AutoOuterErase() As String
            Get
                Return Me.myAutoOuterErase
            End Get
            Set(ByVal value As String)
                Me.myAutoOuterErase = value
            End Set
        End Property

        Public Property AutoErase() As CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal value As CAutoErase)
                myAutoErase = value
            End Set
        End Property

        Public Property RepeatAdjust() As String
            Get
                Return Me.myRepeatAdjust
            End Get
            Set(ByVal value As String)
                Me.myRepeatAdjust = value
            End Set
        End Property

        Public Property AdfOuterErase() As String
            Get
                Return Me.myAdfOuterErase
            End Get
            Set(ByVal value As String)
                Me.myAdfOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' The three strings start as empty text rather than Nothing. Equals calls String.Equals on
        ''' this instance's values, and a Nothing value there would throw NullReferenceException.
        ''' </summary>
        Public Sub New()
            Me.myAutoOuterErase = ""

            myAutoErase = New CAutoErase

            myRepeatAdjust = ""
            myAdfOuterErase = ""

        End Sub

        ''' <summary>
        ''' 他のオブジェクトからの値コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScannerImageArea
            'インスタンス生成
            Dim objInfo As New CScannerImageArea

            ' The strings are shared and AutoErase is replaced with its own Copy result. The order
            ' of these assignments does not matter, because none of them depends on another.
            With objInfo
                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy

                .RepeatAdjust = Me.RepeatAdjust

                .AdfOuterErase = Me.AdfOuterErase

            End With

            ' インスタンスを返す
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first mismatch among the four members. objInfo must not be Nothing.
        ''' A Nothing string on objInfo's side only makes the comparison False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                If Not Me.AutoErase.Equals(.AutoErase) Then Return False

                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then Return False

                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

End Namespace
