' Defines permanent admin-setting data objects for scanning, scanner image area, security, system,
' TSI and working-day settings. Each is a set of public read/write properties that XmlSerializer
' can write and read back. Most values are strings holding fixed keywords, and public constants
' list the keywords that the class uses as defaults or compares against. Every class has a Copy
' that builds a new instance, copying strings and calling Copy on each nested object, and a typed
' Equals that compares field by field and stops at the first difference. Boolean helper properties
' marked XmlIgnore read and write the same backing strings, so they stay out of the XML but still
' change what gets serialized.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' The XmlType attribute names this type Scan in the XML that XmlSerializer reads and writes,
    ''' so the XML does not depend on the class name CScan.
    ''' </summary>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan

        ' -- Content ---------------------------------------------
        Private myContentSettingList As New CContentSettingCollection

        ''' <summary>
        ''' The backing field starts as an empty collection, so Copy and Equals can call into it
        ''' without a null check. Assigning Nothing through this setter makes both of them throw
        ''' NullReferenceException.
        ''' </summary>
        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal value As CContentSettingCollection)
                myContentSettingList = value
            End Set
        End Property

        '-- Subject ------------------------------------------------
        Private mySubjectSettingList As New CSubjectSettingCollection
        Public Property SubjectSettingList() As CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal value As CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
        End Property

        '-- Suffix ------------------------------------------------
        Private mySuffixSettingList As New CSuffixSettingCollection
        Public Property SuffixSettingList() As CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal value As CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
        End Property

        ''' <summary>
        ''' Like the collections above, this starts as a fresh default object that Copy and Equals
        ''' rely on being non-Nothing.
        ''' </summary>
        Private myPrintInSending As New CPrintInSending
        Public Property PrintInSending() As CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal value As CPrintInSending)
                myPrintInSending = value
            End Set
        End Property

        ' -- Function ---------------------------------------------
        Private myScanFunction As New CScanPermanentFunction
        ''' <summary>
        ''' XmlElement writes this property as an element named Function instead of ScanFunction.
        ''' Function is a VB keyword, so it cannot easily be the property name itself.
        ''' </summary>
        <XmlElement(ElementName:="Function")> Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As CScanPermanentFunction)
                myScanFunction = value
            End Set
        End Property

        ' -- Default ---------------------------------------------
        Private myScanDefault As New CScanDefault
        Public Property ScanDefault() As CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal value As CScanDefault)
                myScanDefault = value
            End Set
        End Property

        ''' <summary>
        ''' These are the keyword values for the compression, PDF, OCR and outline settings. No
        ''' setter checks incoming text against them, so any string, including a different casing,
        ''' is stored and serialized as given. Low, Standard, High and Off repeat as the same text
        ''' across groups, so the matching constants compare equal to one another.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        Public Const Pdf_A_Off As String = "Off"
        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"
        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"
        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"


        ''' <summary>
        ''' A new CScan defaults to Mmr for mono compression and to Standard for JPEG and compact
        ''' PDF quality.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal value As String)
                myCompressMono = value
            End Set
        End Property

        Private myCompressJpeg As String = CompressJpeg_Standard
        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal value As String)
                myCompressJpeg = value
            End Set
        End Property

        Private myCompactPdfQuality As String = CompactPdfQuality_Standard
        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                myCompactPdfQuality = value
            End Set
        End Property

        '-- ScanToUsb ------------------------------------------------
        Private myScanToUsb As New CScanToUsb
        Public Property ScanToUsb() As CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal value As CScanToUsb)
                myScanToUsb = value
            End Set
        End Property

        '-- ファイル名設定 ------------------------------------------------
        Private myScanFileNameSetting As New CScanFileNameSetting
        Public Property ScanFileNameSetting() As CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(ByVal value As CScanFileNameSetting)
                myScanFileNameSetting = value
            End Set
        End Property


        ''' <summary>
        ''' コピーを返します。
        ''' </summary>
        ''' <returns>スキャン設定情報(複製)を戻します。</returns>
        Public Function Copy() As CScan
            ' The new instance already holds fresh default objects from its field initializers.
            ' Each one is overwritten below, so the defaults are discarded.
            Dim objNew As New CScan

            With objNew
                ' Nested objects go through their own Copy methods, so how deep the duplication
                ' goes depends on each nested type. Strings are immutable, so sharing them between
                ' the two instances is harmless.
                .ContentSettingList = Me.ContentSettingList.Copy
                .SubjectSettingList = Me.SubjectSettingList.Copy
                .SuffixSettingList = Me.SuffixSettingList.Copy
                .PrintInSending = Me.PrintInSending.Copy
                .ScanFunction = Me.ScanFunction.Copy
                .ScanDefault = Me.ScanDefault.Copy
                .CompressMono = Me.CompressMono
                .CompressJpeg = Me.CompressJpeg
                .CompactPdfQuality = Me.CompactPdfQuality
                .ScanToUsb = Me.ScanToUsb.Copy
                .ScanFileNameSetting = Me.ScanFileNameSetting.Copy
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 設定情報を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するスキャン設定情報を指定します。</param>
        ''' <returns>True:等しい / False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean
            ' objInfo must not be Nothing, because every line below reads from it. Fields are
            ' checked in a fixed order and the first mismatch returns False. Overloads keeps the
            ' inherited Equals(Object), so a call whose argument is typed Object still uses
            ' reference comparison.
            With objInfo
                If Not Me.ContentSettingList.Equals(.ContentSettingList) Then Return False
                If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then Return False
                If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then Return False
                If Not Me.PrintInSending.Equals(.PrintInSending) Then Return False
                If Not Me.ScanFunction.Equals(.ScanFunction) Then Return False
                If Not Me.ScanDefault.Equals(.ScanDefault) Then Return False
                ' String.Equals is ordinal and case-sensitive, so Mmr and MMR differ. If this
                ' instance's CompressMono was set to Nothing, this call throws
                ' NullReferenceException.
                If Not Me.CompressMono.Equals(.CompressMono) Then Return False
                If Not Me.CompressJpeg.Equals(.CompressJpeg) Then Return False
                If Not Me.CompactPdfQuality.Equals(.CompactPdfQuality) Then Return False
                If Not Me.ScanToUsb.Equals(.ScanToUsb) Then Return False
                If Not Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Holds scanner image-area options: three free-form strings that start empty and one nested
    ''' CAutoErase. This class defines no keyword constants, so nothing limits what those strings
    ''' contain.
    ''' </summary>
    Public Class CScannerImageArea
        Private myAutoOuterErase As String = ""
        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal value As String)
                myAutoOuterErase = value
            End Set
        End Property

        Private myAutoErase As New CAutoErase
        Public Property AutoErase() As CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal value As CAutoErase)
                myAutoErase = value
            End Set
        End Property

        Private myRepeatAdjust As String = ""
        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal value As String)
                myRepeatAdjust = value
            End Set
        End Property

        Private myAdfOuterErase As String = ""
        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal value As String)
                myAdfOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' Copies the three strings directly and duplicates AutoErase through CAutoErase.Copy, so
        ''' the copy gets its own AutoErase object.
        ''' </summary>
        Public Function Copy() As CScannerImageArea
            Dim objNew As New CScannerImageArea

            With objNew
                .AutoOuterErase = Me.AutoOuterErase
                .AutoErase = Me.AutoErase.Copy
                .RepeatAdjust = Me.RepeatAdjust
                .AdfOuterErase = Me.AdfOuterErase
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' Shadows hides the inherited Equals overloads when the call goes through a
        ''' CScannerImageArea-typed reference. Through an Object reference, the inherited reference
        ''' comparison still runs. objInfo and each string on this instance must be non-Nothing.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                If Not Me.AutoErase.Equals(.AutoErase) Then Return False
                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then Return False
                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Holds the security settings. Several string fields have XmlIgnore Boolean views further down
    ''' that translate between On/Off text and True/False.
    ''' </summary>
    Public Class CSecurity
        ' -- SecurityLevel ---------------------------------------------
        Private mySecurityLevel As String = SecurityLevel_None
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property

        ' -- HddPassword ---------------------------------------------
        Private myHddPassword As String = ""
        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal value As String)
                myHddPassword = value
            End Set
        End Property

        ' -- HddOverwriteErase ---------------------------------------------
        Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1
        ''' <summary>
        ''' These are the keywords for the HDD overwrite-erase mode, and a new instance starts at
        ''' Mode1. The setter accepts any text.
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
        End Property

        ' -- HddTemporaryOverwrite -----------------------------------------
        Private myHddTemporaryOverwrite As New CHddTemporaryOverwrite
        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal value As CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
        End Property

        '-- AdminSettingLevel ------------------------------------------------
        Private myAdminSettingLevel As String = AdminSettingLevel_None
        ''' <summary>
        ''' These are the admin setting level keywords, and the default is None.
        ''' </summary>
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"
        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
        End Property

        '--パスワード規約のON/OFF-----------------------------------------
        Private myPasswordAgreement As String = False
        ''' <summary>
        ''' The backing field is initialized from the Boolean False, which VB converts to the text
        ''' False. IsPasswordAgreement converts it back, so the stored text must be one that Boolean
        ''' conversion accepts, such as True or False, or that call throws InvalidCastException.
        ''' </summary>
        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal value As String)
                myPasswordAgreement = value
            End Set
        End Property

        '--パスワードの最小桁数-----------------------------------------
        Private myMinPasswordLength As String = "8"
        ''' <summary>
        ''' The minimum length is kept as text with a default of 8. Nothing here parses or
        ''' range-checks it, and Equals compares the text, so 08 and 8 count as different.
        ''' </summary>
        Public Property MinPasswordLength() As String
            Get
                Return myMinPasswordLength
            End Get
            Set(ByVal value As String)
                myMinPasswordLength = value
            End Set
        End Property

        '-- PrivateInfoDisplay ------------------------------------------------
        Private myPrivateInfoDisplay As String = ""
        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal value As String)
                myPrivateInfoDisplay = value
            End Set
        End Property

        ' -- CommunicationHistoryDisplay -----------------------------------------
        Private myCommunicationHistoryDisplay As String = ""
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal value As String)
                myCommunicationHistoryDisplay = value
            End Set
        End Property

        '-- SSL証明書 ------------------------------------------------
        Private mySslCertificate As String = SslCertificate_OFF
        ''' <summary>
        ''' SslCertificate starts as Off through these constants. IsSslCertificate is the only
        ''' member that interprets the text.
        ''' </summary>
        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
        End Property


        ' -- SecurePrintLimited -----------------------------------------
        Private mySecurePrintLimited As String = ""
        ''' <summary>
        ''' This starts empty rather than Off. IsSecurePrintLimited rewrites empty to Off the first
        ''' time it is read.
        ''' </summary>
        Public Property SecurePrintLimited() As String
            Get
                Return mySecurePrintLimited
            End Get
            Set(ByVal value As String)
                mySecurePrintLimited = value
            End Set
        End Property

        ' -- FipsModeEnable -----------------------------------------
        Private myFipsModeEnable As String = COMMON_OFF

        ' -- SendOperatorLog -----------------------------------------
        Private mySendOperatorLog As String = COMMON_OFF

        ' -- PkiMode -----------------------------------------
        Private myPkiMode As String = COMMON_OFF

        ' -- ImageLogSendMode -----------------------------------------
        Private myImageLogSendMode As String = COMMON_OFF

        ' -- DeleteGenFormatInterval -----------------------------------------
        Private myDeleteGenFormatInterval As String = COMMON_OFF

        ' --- Common
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"
        ''' <summary>
        ''' COMMON_OFF is the default for the five fields declared above. ImageLogSendMode and
        ''' DeleteGenFormatInterval therefore start as Off rather than as one of their own Type or
        ''' Day keywords below.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' IsImageLogSendModeType2 checks only Type2. Type1 and Off both read as False there.
        ''' </summary>
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

        ''' <summary>
        ''' Every setting is copied, including HddPassword. HddTemporaryOverwrite is duplicated
        ''' through its own Copy, and the strings are shared because they are immutable.
        ''' </summary>
        Public Function Copy() As CSecurity
            Dim objNew As New CSecurity

            With objNew
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy

                .AdminSettingLevel = Me.AdminSettingLevel
                .PasswordAgreement = Me.PasswordAgreement
                .MinPasswordLength = Me.MinPasswordLength
                .PrivateInfoDisplay = Me.PrivateInfoDisplay
                .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
                .SslCertificate = Me.SslCertificate
                .SecurePrintLimited = Me.SecurePrintLimited
                .FipsModeEnable = Me.FipsModeEnable
                .SendOperatorLog = Me.SendOperatorLog
                .PkiMode = Me.PkiMode
                .ImageLogSendMode = Me.ImageLogSendMode
                .DeleteGenFormatInterval = Me.DeleteGenFormatInterval
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' セキュリティーレベルの設定を比較します
        ''' </summary>
        ''' <param name="objInfo">設定情報を指定します。</param>
        ''' <returns>True:等しい / False:等しくない</returns>
        Public Shadows Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' objInfo must not be Nothing, and each string property on this instance must be
            ' non-Nothing, or NullReferenceException is thrown. The comparison returns False at
            ' the first field that differs.
            With objInfo
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
                If Not Me.HddPassword.Equals(.HddPassword) Then Return False
                If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
                If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
                If Not Me.AdminSettingLevel.Equals(.AdminSettingLevel) Then Return False
                If Not Me.PasswordAgreement.Equals(.PasswordAgreement) Then Return False
                If Not Me.MinPasswordLength.Equals(.MinPasswordLength) Then Return False
                If Not Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then Return False
                If Not Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then Return False
                ' This line compares the Boolean view instead of the SslCertificate text. On
                ' matches only On, while Off, empty and any other text all count as equal here,
                ' even though they serialize differently.
                If Not Me.IsSslCertificate.Equals(.IsSslCertificate) Then Return False
                If Not Me.SecurePrintLimited.Equals(.SecurePrintLimited) Then Return False
                If Not Me.FipsModeEnable.Equals(.FipsModeEnable) Then Return False
                If Not Me.SendOperatorLog.Equals(.SendOperatorLog) Then Return False
                If Not Me.PkiMode.Equals(.PkiMode) Then Return False
                If Not Me.ImageLogSendMode.Equals(.ImageLogSendMode) Then Return False
                If Not Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then Return False
            End With

            Return True
        End Function

        Public Function IsSerurityLevelHigh() As Boolean
            ' Any value other than exactly None counts as high. For example, High, empty, Nothing
            ' or lowercase none all return True. Calling Equals on the constant rather than on the
            ' field keeps a Nothing field from throwing.
            If SecurityLevel_None.Equals(Me.mySecurityLevel) Then Return False
            Return True
        End Function

        Public Function IsPasswordAgreement() As Boolean
            ' The string field is implicitly converted to Boolean. The text True or False, in any
            ' case, converts cleanly, while other text such as On throws InvalidCastException.
            Return Me.myPasswordAgreement
        End Function

        ''' <summary>
        ''' These are the raw string forms that XmlSerializer writes. The Is properties below read
        ''' and write the same backing fields.
        ''' </summary>
        Public Property FipsModeEnable() As String
            Get
                Return myFipsModeEnable
            End Get
            Set(ByVal value As String)
                myFipsModeEnable = value
            End Set
        End Property

        Public Property SendOperatorLog() As String
            Get
                Return mySendOperatorLog
            End Get
            Set(ByVal value As String)
                mySendOperatorLog = value
            End Set
        End Property

        Public Property PkiMode() As String
            Get
                Return myPkiMode
            End Get
            Set(ByVal value As String)
                myPkiMode = value
            End Set
        End Property

        Public Property ImageLogSendMode() As String
            Get
                Return myImageLogSendMode
            End Get
            Set(ByVal value As String)
                myImageLogSendMode = value
            End Set
        End Property

        Public Property DeleteGenFormatInterval() As String
            Get
                Return myDeleteGenFormatInterval
            End Get
            Set(ByVal value As String)
                myDeleteGenFormatInterval = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSslCertificate() As Boolean
            Get
                ' Only the exact text On reads as True. Writing through the setter always stores
                ' On or Off, replacing any other text.
                If Me.mySslCertificate = SslCertificate_ON Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySslCertificate = SslCertificate_ON
                Else
                    Me.mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSecurePrintLimited() As Boolean
            Get
                ' Reading has a side effect: an empty or Nothing field is rewritten to Off. After
                ' the first read, SecurePrintLimited returns Off, and Equals against an instance
                ' that still holds empty now returns False.
                If Me.mySecurePrintLimited Is Nothing OrElse Me.mySecurePrintLimited.Length = 0 Then Me.mySecurePrintLimited = COMMON_OFF
                If Me.mySecurePrintLimited.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySecurePrintLimited = COMMON_ON
                Else
                    Me.mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFipsModeEnable() As Boolean
            Get
                ' This applies the same normalization as IsSecurePrintLimited. An empty or Nothing
                ' FipsModeEnable becomes Off on read, and only exact On yields True.
                If String.IsNullOrEmpty(Me.myFipsModeEnable) Then Me.myFipsModeEnable = COMMON_OFF
                If Me.myFipsModeEnable.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myFipsModeEnable = COMMON_ON
                Else
                    Me.myFipsModeEnable = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSendOperatorLog() As Boolean
            Get
                ' This applies the same read-time normalization of empty to Off, here for
                ' SendOperatorLog.
                If String.IsNullOrEmpty(Me.mySendOperatorLog) Then Me.mySendOperatorLog = COMMON_OFF
                If Me.mySendOperatorLog.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySendOperatorLog = COMMON_ON
                Else
                    Me.mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPkiMode() As Boolean
            Get
                ' This applies the same read-time normalization of empty to Off, here for PkiMode.
                If String.IsNullOrEmpty(Me.myPkiMode) Then Me.myPkiMode = COMMON_OFF
                If Me.myPkiMode.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myPkiMode = COMMON_ON
                Else
                    Me.myPkiMode = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsImageLogSendModeType2() As Boolean
            Get
                ' This view is read-only and changes nothing. Calling Equals on the constant lets
                ' a Nothing field return False instead of throwing.
                If IMAGELOGSENDMODE_TYPE2.Equals(Me.myImageLogSendMode) Then Return True
                Return False
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds the system permanent settings: a nested device name and address object plus a KeyMode
    ''' string.
    ''' </summary>
    Public Class CSystemPermanentSetting
        ' -- DeviceNameAddrSetting ------------------------------------
        Private myDeviceNameAddrSetting As New CDeviceNameAddrSetting
        Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
        End Property

        ' -- KeyMode -----------------------------------------
        Private myKeyMode As String = ""
        ''' <summary>
        ''' KeyMode starts as empty text, not KEYMODE_NONE. A fresh instance and one set to None
        ''' therefore compare as different in Equals.
        ''' </summary>
        Public Const KEYMODE_NONE As String = "None"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal value As String)
                myKeyMode = value
            End Set
        End Property


        ''' <summary>
        ''' コピーを返します。
        ''' </summary>
        ''' <returns>インスタンスの参照を返します。</returns>
        Public Function Copy() As CSystemPermanentSetting
            ' This builds and returns a new instance, not this one. The lowercase copy call
            ' resolves to Copy because VB names are not case-sensitive.
            Dim objNew As New CSystemPermanentSetting

            objNew.DeviceNameAddrSetting = Me.DeviceNameAddrSetting.copy
            objNew.KeyMode = Me.KeyMode

            Return objNew
        End Function

        ''' <summary>
        ''' 2つのインスタンスのデータを比較する
        ''' </summary>
        ''' <param name="objInfo">参照するインスタンス</param>
        ''' <returns>True:Equals / False:Not Equals</returns>
        Public Shadows Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            ' objInfo and this instance's KeyMode must be non-Nothing. The device setting is
            ' compared first, then KeyMode as ordinal text.
            With objInfo
                If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
                If Not Me.KeyMode.Equals(.KeyMode) Then Return False
            End With
            Return True
        End Function
    End Class

    Public Class CTsiInf
        ''' <summary>
        ''' Enable is text with a default of False, not a Boolean, and no member here converts it.
        ''' Equals compares it case-sensitively, so false and False differ.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' The default action text is Print. The setter accepts any string.
        ''' </summary>
        Private myNotExistSpecifiedBox As String = "Print"
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        Private myTsiSetting As New CTsiSetting
        ''' <summary>
        ''' The property name SetTsiInf differs from its field name. XmlSerializer uses SetTsiInf as
        ''' the element name, so renaming the property changes the XML.
        ''' </summary>
        Public Property SetTsiInf() As CTsiSetting
            Get
                Return myTsiSetting
            End Get
            Set(ByVal value As CTsiSetting)
                myTsiSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Copies both strings and duplicates the CTsiSetting through its own Copy.
        ''' </summary>
        Public Function Copy() As CTsiInf
            Dim myNew As New CTsiInf
            With myNew
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .SetTsiInf = Me.SetTsiInf.Copy
            End With
            Return myNew
        End Function

        ''' <summary>
        ''' Overloads leaves the inherited Equals(Object) in place for calls whose argument is typed
        ''' Object. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
            End With
            Return True
        End Function
    End Class


    ''' <summary>
    ''' Holds a year and month as text, together with a collection of working-day entries for that
    ''' period.
    ''' </summary>
    Public Class CWorkingDaySetting

        ''' <summary>
        ''' Year and Month start empty, and nothing here parses or range-checks them. Equals
        ''' compares the text, so 3 and 03 count as different months.
        ''' </summary>
        Private myYear As String = ""
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        Private myMonth As String = ""
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        Private myWorkingDaySettingList As New CWorkingDaySettingCollection
        Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
            Get
                Return myWorkingDaySettingList
            End Get
            Set(ByVal value As CWorkingDaySettingCollection)
                myWorkingDaySettingList = value
            End Set
        End Property

        Public Function Copy() As CWorkingDaySetting
            Dim objNew As New CWorkingDaySetting

            objNew.Year = Me.Year
            objNew.Month = Me.Month
            ' The collection is duplicated through its own Copy, so edits to the copy's list
            ' depend on that Copy for isolation from this instance.
            objNew.WorkingDaySettingList = Me.WorkingDaySettingList.Copy

            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            With objInfo
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
