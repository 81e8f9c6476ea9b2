' Holds persisted administrator settings as plain data objects whose properties are read and
' written as XML. Each class follows the same pattern. Its constructor or field initializers give
' every member a default. Copy builds a fresh instance, taking nested objects through their own
' Copy and assigning strings directly. An Equals overload compares members one by one and returns
' False at the first difference. Copy and Equals call methods on members without null checks, so
' they depend on the defaults set at construction. A few helpers turn the text flags into Boolean
' answers, and CTsi also searches its settings collection for links.
Namespace AdminSetting.Permanent
    ' Purpose  : Represents information of ReferLicenceSetting
    ' Create Date : 2013/02/26
    Public Class CReferLicenceSetting
        ''' <summary>
        ''' Creating the group list here means Copy and Equals can call methods on
        ''' ReferLicenceGroupList even when no value has been assigned.
        ''' </summary>
        Public Sub New()
            myReferLicenceGroupList = New Parameter.CReferLicenceGroupList
        End Sub

        ' Purpose: Copies method for initializing the object
        ' Param:    None
        ' Return:   A copied object
        Public Function Copy() As CReferLicenceSetting
            ' The copy gets the list from the list's own Copy rather than sharing this instance's
            ' reference, so replacing the list on one object leaves the other alone.
            Dim result As New CReferLicenceSetting
            With result
                .ReferLicenceGroupList = ReferLicenceGroupList.Copy
            End With
            Return result
        End Function

        ' Purpose: EquoType method for comparing 2 object
        ' Param:    objInfo - Object which is compared
        ' Return:   True - Equal information; otherwise, False
        Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            ' Equality depends only on the group list, and the list's own Equals decides it. This
            ' is an Overloads method, not an Overrides, so a call made through an Object-typed
            ' reference still uses Object.Equals.
            With objInfo
                If Not ReferLicenceGroupList.Equals(.ReferLicenceGroupList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Writes the list as one wrapper element named after the property. Each item becomes an
        ''' unqualified child element named ReferLicenceGroup and is read back as
        ''' CReferLicenceGroup.
        ''' </summary>
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), System.Xml.Serialization.XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = Value
            End Set
        End Property

        Private myReferLicenceGroupList As Parameter.CReferLicenceGroupList

    End Class


    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Scan")> _
    Public Class CScan
        ''' <summary>
        ''' Every nested setting object is created up front so Copy and Equals can call its members
        ''' straight away. The three compression strings start at Mmr, Standard and Standard, taken
        ''' from the constants below.
        ''' </summary>
        Public Sub New()
            myContentSettingList = New Parameter.CContentSettingCollection
            mySubjectSettingList = New Parameter.CSubjectSettingCollection
            myPrefixSettingList = New Parameter.CPrefixSettingCollection
            mySuffixSettingList = New Parameter.CSuffixSettingCollection
            myPrintInSending = New Parameter.CPrintInSending
            myScanFunction = New Parameter.CScanPermanentFunction
            myScanDefault = New Parameter.CScanDefault
            myCompressMono = CompressMono_Mmr
            myCompressJpeg = CompressJpeg_Standard
            myCompactPdfQuality = CompactPdfQuality_Standard
            myScanToUsb = New Parameter.CScanToUsb
        End Sub

        ''' <summary>
        ''' Nested settings are duplicated through their own Copy methods. The three compression
        ''' strings are assigned directly, which is enough because .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As CScan
            Dim result As New CScan
            With result
                .ContentSettingList = ContentSettingList.Copy
                .SubjectSettingList = SubjectSettingList.Copy
                .PrefixSettingList = PrefixSettingList.Copy
                .SuffixSettingList = SuffixSettingList.Copy
                .PrintInSending = PrintInSending.Copy
                .ScanFunction = ScanFunction.Copy
                .ScanDefault = ScanDefault.Copy
                .CompressMono = CompressMono
                .CompressJpeg = CompressJpeg
                .CompactPdfQuality = CompactPdfQuality
                .ScanToUsb = ScanToUsb.Copy
            End With
            Return result
        End Function

        ''' <summary>
        ''' Members are compared in the same order Copy writes them, and the first mismatch returns
        ''' False. The string members use String.Equals, which is ordinal and case-sensitive. For
        ''' example, a CompressMono of "mmr" does not equal "Mmr".
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean
            With objInfo
                If Not ContentSettingList.Equals(.ContentSettingList) Then Return False
                If Not SubjectSettingList.Equals(.SubjectSettingList) Then Return False
                If Not PrefixSettingList.Equals(.PrefixSettingList) Then Return False
                If Not SuffixSettingList.Equals(.SuffixSettingList) Then Return False
                If Not PrintInSending.Equals(.PrintInSending) Then Return False
                If Not ScanFunction.Equals(.ScanFunction) Then Return False
                If Not ScanDefault.Equals(.ScanDefault) Then Return False
                If Not CompressMono.Equals(.CompressMono) Then Return False
                If Not CompressJpeg.Equals(.CompressJpeg) Then Return False
                If Not CompactPdfQuality.Equals(.CompactPdfQuality) Then Return False
                If Not ScanToUsb.Equals(.ScanToUsb) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' These are the named values for CompressMono. The property setter does not check against
        ''' them, so any string can be stored and serialized.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>
        ''' CompressJpeg and CompactPdfQuality use the same three texts, but each has its own set of
        ''' constants, so either set could be changed without affecting the other.
        ''' </summary>
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"

        Public Property ContentSettingList() As Parameter.CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal Value As Parameter.CContentSettingCollection)
                myContentSettingList = Value
            End Set
        End Property
        Private myContentSettingList As Parameter.CContentSettingCollection

        Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal Value As Parameter.CSubjectSettingCollection)
                mySubjectSettingList = Value
            End Set
        End Property
        Private mySubjectSettingList As Parameter.CSubjectSettingCollection

        Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal Value As Parameter.CPrefixSettingCollection)
                myPrefixSettingList = Value
            End Set
        End Property
        Private myPrefixSettingList As Parameter.CPrefixSettingCollection

        Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal Value As Parameter.CSuffixSettingCollection)
                mySuffixSettingList = Value
            End Set
        End Property
        Private mySuffixSettingList As Parameter.CSuffixSettingCollection

        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As Parameter.CPrintInSending)
                myPrintInSending = Value
            End Set
        End Property
        Private myPrintInSending As Parameter.CPrintInSending

        ''' <summary>
        ''' Serializes ScanFunction under the element name Function instead of the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As Parameter.CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanPermanentFunction)
                myScanFunction = Value
            End Set
        End Property
        Private myScanFunction As Parameter.CScanPermanentFunction

        Public Property ScanDefault() As Parameter.CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal Value As Parameter.CScanDefault)
                myScanDefault = Value
            End Set
        End Property
        Private myScanDefault As Parameter.CScanDefault

        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal Value As String)
                myCompressMono = Value
            End Set
        End Property
        Private myCompressMono As String

        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal Value As String)
                myCompressJpeg = Value
            End Set
        End Property
        Private myCompressJpeg As String

        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal Value As String)
                myCompactPdfQuality = Value
            End Set
        End Property
        Private myCompactPdfQuality As String

        Public Property ScanToUsb() As Parameter.CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal Value As Parameter.CScanToUsb)
                myScanToUsb = Value
            End Set
        End Property
        Private myScanToUsb As Parameter.CScanToUsb


    End Class

    ' Purpose: This class provides properties and methods that access and modify
    '          information - Scanner_Image_Area
    ' Create Date : 2008/03/19 ver.1.00
    Public Class CScannerImageArea
        ''' <summary>
        ''' This class has no constructor. Field initializers set the three strings to "" and create
        ''' an AutoErase object, so a new instance can be copied and compared straight away.
        ''' </summary>
        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal Value As String)
                myAutoOuterErase = Value
            End Set
        End Property
        Private myAutoOuterErase As String = ""

        Public Property AutoErase() As Parameter.CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal Value As Parameter.CAutoErase)
                myAutoErase = Value
            End Set
        End Property
        Private myAutoErase As New Parameter.CAutoErase

        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal Value As String)
                myRepeatAdjust = Value
            End Set
        End Property
        Private myRepeatAdjust As String = ""

        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal Value As String)
                myAdfOuterErase = Value
            End Set
        End Property
        Private myAdfOuterErase As String = ""

        ''' <summary>
        ''' AutoErase is the only reference-type member, so it is the only one duplicated through
        ''' Copy. The three strings are assigned directly.
        ''' </summary>
        Public Function Copy() As CScannerImageArea
            Dim result As New CScannerImageArea
            With result
                .AutoOuterErase = AutoOuterErase
                .AutoErase = AutoErase.Copy
                .RepeatAdjust = RepeatAdjust
                .AdfOuterErase = AdfOuterErase
            End With
            Return result
        End Function

        ''' <summary>
        ''' Compares the four members with short-circuit returns. The strings are compared ordinally
        ''' and case-sensitively, and AutoErase is compared by its own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                If Not AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                If Not AutoErase.Equals(.AutoErase) Then Return False
                If Not RepeatAdjust.Equals(.RepeatAdjust) Then Return False
                If Not AdfOuterErase.Equals(.AdfOuterErase) Then Return False
            End With
            Return True
        End Function
    End Class

    ' Purpose: This class provides properties and methods that access and modify
    '          information - Security
    ' Create Date : 2007/04/13 - 2007/07/17 ver.1.00
    '               2009/02/06 ver.2.01 
    Public Class CSecurity
        ''' <summary>
        ''' These are the texts stored in SecurityLevel. IsSerurityLevelHigh tests against the
        ''' literal None rather than this constant.
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"

        ''' <summary>
        ''' These are the named values for AdminSettingLevel. The field starts at
        ''' AdminSettingLevel_None.
        ''' </summary>
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        ''' <summary>
        ''' IsSslCertificate maps between these two texts and a Boolean.
        ''' </summary>
        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"

        'Method 

        Public Sub New()
            ' mySslCertificate is the only string field here without an initializer. This
            ' assignment gives it the text Off, so Copy and Equals see a value even on a brand-new
            ' instance.
            SslCertificate = SslCertificate_OFF
        End Sub

        ''' <summary>
        ''' Copies all twelve members. HddTemporaryOverwrite, InspectLog and HoldBoxJob are
        ''' duplicated through their own Copy, and the string members, including HddPassword, are
        ''' assigned as is.
        ''' </summary>
        Public Function Copy() As CSecurity
            Dim result As New CSecurity
            With result
                .SecurityLevel = SecurityLevel
                .HddPassword = HddPassword
                .HddOverwriteErase = HddOverwriteErase
                .HddTemporaryOverwrite = HddTemporaryOverwrite.Copy
                .AdminSettingLevel = AdminSettingLevel
                .PasswordAgreement = PasswordAgreement
                .HddEncipher = HddEncipher
                .PrivateInfoDisplay = PrivateInfoDisplay
                .CommunicationHistoryDisplay = CommunicationHistoryDisplay
                .InspectLog = InspectLog.Copy
                .HoldBoxJob = HoldBoxJob.Copy
                .SslCertificate = SslCertificate
            End With
            Return result
        End Function

        ''' <summary>
        ''' Checks the same twelve members that Copy writes and stops at the first difference. If a
        ''' member is added to the class, it must be added both here and in Copy, or a copied object
        ''' may compare unequal to its source.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
            With objInfo
                If Not SecurityLevel.Equals(.SecurityLevel) Then Return False

                If Not HddPassword.Equals(.HddPassword) Then Return False
                If Not HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
                If Not HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
                If Not AdminSettingLevel.Equals(.AdminSettingLevel) Then Return False
                If Not PasswordAgreement.Equals(.PasswordAgreement) Then Return False
                If Not HddEncipher.Equals(.HddEncipher) Then Return False

                If Not PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then Return False
                If Not CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then Return False
                If Not InspectLog.Equals(.InspectLog) Then Return False

                If Not HoldBoxJob.Equals(.HoldBoxJob) Then Return False
                If Not SslCertificate.Equals(.SslCertificate) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Returns False only when the level text is exactly None, so every other value counts as
        ''' high. For example, High gives True, and so does an empty string, because
        ''' "None".Equals("") is False.
        ''' </summary>
        Public Function IsSerurityLevelHigh() As Boolean
            If "None".Equals(mySecurityLevel) Then Return False
            Return True
        End Function
        ''' <summary>
        ''' CBool on a string accepts True or False in any letter case and numeric text, where any
        ''' nonzero number means True. Other text raises InvalidCastException. The field defaults to
        ''' CStr(False), which is False, so an untouched instance returns False.
        ''' </summary>
        Public Function IsPasswordAgreement() As Boolean
            Return CBool(myPasswordAgreement)
        End Function
        ''' <summary>
        ''' This Boolean view is excluded from XML, so only the HddEncipher text is serialized. Both
        ''' views read and write the same field. The setter stores CStr(value), which gives the text
        ''' True or False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsHddEncipher() As Boolean
            Get
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal value As Boolean)
                myHddEncipher = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Excluded from XML so that only the SslCertificate text is written. The getter returns
        ''' True only for the exact text On. Any other text, such as on, reads as False, and the
        ''' setter writes back only On or Off.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsSslCertificate() As Boolean
            Get
                If mySslCertificate = SslCertificate_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySslCertificate = SslCertificate_ON
                Else
                    mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        'Property
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal Value As String)
                mySecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' A new instance starts with the None level, so IsSerurityLevelHigh returns False until
        ''' the level is changed.
        ''' </summary>
        Private mySecurityLevel As String = SecurityLevel_None

        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal Value As String)
                myHddPassword = Value
            End Set
        End Property
        Private myHddPassword As String = ""

        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal Value As String)
                myHddOverwriteErase = Value
            End Set
        End Property
        ''' <summary>
        ''' The default text Mode1 is not one of the constants declared in this class.
        ''' </summary>
        Private myHddOverwriteErase As String = "Mode1"

        Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal Value As Parameter.CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = Value
            End Set
        End Property
        Private myHddTemporaryOverwrite As New Parameter.CHddTemporaryOverwrite

        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal Value As String)
                myAdminSettingLevel = Value
            End Set
        End Property
        Private myAdminSettingLevel As String = AdminSettingLevel_None

        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal Value As String)
                myPasswordAgreement = Value
            End Set
        End Property
        ''' <summary>
        ''' PasswordAgreement keeps a Boolean as text. CStr(False) gives False, which
        ''' IsPasswordAgreement can turn back into a Boolean with CBool.
        ''' </summary>
        Private myPasswordAgreement As String = CStr(False)
        ''' <summary>
        ''' 2014/08/26 基本画面刷新のため追加　Start
        ''' </summary>
        ''' <remarks></remarks>
        Public Property HddEncipher() As String
            Get
                Return myHddEncipher
            End Get
            Set(ByVal Value As String)
                myHddEncipher = Value
            End Set
        End Property
        ''' <summary>
        ''' 2014/08/26 基本画面刷新のため追加　End
        ''' </summary>
        ''' <remarks></remarks>
        Private myHddEncipher As String = CStr(False)

        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal Value As String)
                myPrivateInfoDisplay = Value
            End Set
        End Property
        Private myPrivateInfoDisplay As String = ""

        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal Value As String)
                myCommunicationHistoryDisplay = Value
            End Set
        End Property
        Private myCommunicationHistoryDisplay As String = ""

        Public Property InspectLog() As Parameter.CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal Value As Parameter.CInspectLog)
                myInspectLog = Value
            End Set
        End Property
        Private myInspectLog As New Parameter.CInspectLog

        Public Property HoldBoxJob() As Parameter.CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal Value As Parameter.CHoldBoxJob)
                myHoldBoxJob = Value
            End Set
        End Property
        Private myHoldBoxJob As New Parameter.CHoldBoxJob
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal Value As String)
                mySslCertificate = Value
            End Set
        End Property
        ''' <summary>
        ''' This field has no initializer, so it stays Nothing until the constructor sets it to Off.
        ''' </summary>
        Private mySslCertificate As String
    End Class

    ''' <summary>
    ''' 本体設定情報集約クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSystemPermanentSetting
        ''' <summary>
        ''' Both members get their defaults from field initializers, so the constructor has nothing
        ''' to do.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' DeviceNameAddrSetting is duplicated through its own Copy, and KeyMode is a string
        ''' assigned as is.
        ''' </summary>
        Public Function Copy() As CSystemPermanentSetting
            Dim result As New CSystemPermanentSetting
            With result
                .DeviceNameAddrSetting = DeviceNameAddrSetting.Copy()
                .KeyMode = KeyMode
            End With
            Return result
        End Function

        ''' <summary>
        ''' Two objects are equal when their device name and address settings match by that type's
        ''' Equals and their KeyMode texts match exactly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            With objInfo
                If Not DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
                If Not KeyMode.Equals(.KeyMode) Then Return False
            End With
            Return True
        End Function

        Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal Value As Parameter.CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Creating the object here lets Copy and Equals call into it without an explicit
        ''' assignment.
        ''' </summary>
        Private myDeviceNameAddrSetting As Parameter.CDeviceNameAddrSetting = New Parameter.CDeviceNameAddrSetting

        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal Value As String)
                myKeyMode = Value
            End Set
        End Property
        ''' <summary>
        ''' KeyMode starts as an empty string, so KeyMode.Equals can run on a new instance.
        ''' </summary>
        Private myKeyMode As String = ""


    End Class


    ''' <summary>
    ''' Holds an enable flag stored as text, a text for NotExistSpecifiedBox and a collection of TSI
    ''' settings. The three IsLinked methods ask each setting in the collection whether it refers to
    ''' a given number or box.
    ''' </summary>
    Public Class CTsi
        Public Sub New()
            ' Enable is kept as the text False rather than a Boolean. NotExistSpecifiedBox starts
            ' empty, and the list starts with no entries.
            myEnable = "False"
            myNotExistSpecifiedBox = ""
            myTsiList = New Parameter.CTsiCollection
        End Sub

        ''' <summary>
        ''' The collection is duplicated through its own Copy. The two strings are assigned
        ''' directly.
        ''' </summary>
        Public Function Copy() As CTsi
            Dim result As New CTsi
            With result
                .Enable = Enable
                .NotExistSpecifiedBox = NotExistSpecifiedBox
                .TsiList = TsiList.Copy
            End With
            Return result
        End Function

        ''' <summary>
        ''' Enable and NotExistSpecifiedBox are compared as exact, case-sensitive text. The
        ''' collection decides its own equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not TsiList.Equals(.TsiList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Walks the settings in collection order and returns True as soon as one reports a link to
        ''' abbrNo. The matching rule lives in each setting's IsLinkedToAbbr. An empty list returns
        ''' False without any comparison.
        ''' </summary>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            For Each tsiSetting As Parameter.CTsiSetting In TsiList
                If tsiSetting.IsLinkedToAbbr(abbrNo) = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Works like IsLinkedToAbbr, but asks each setting about a group number. Any single match
        ''' is enough to return True.
        ''' </summary>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            For Each tsiSetting As Parameter.CTsiSetting In TsiList
                If tsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Uses the same scan as the other two IsLinked methods, here with a box ID. It returns
        ''' False only after every setting has answered no.
        ''' </summary>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            For Each tsiSetting As Parameter.CTsiSetting In TsiList
                If tsiSetting.IsLinkedToBox(boxID) = True Then Return True
            Next
            Return False
        End Function

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)

                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal Value As String)
                myNotExistSpecifiedBox = Value
            End Set
        End Property
        Private myNotExistSpecifiedBox As String


        Public Property TsiList() As Parameter.CTsiCollection
            Get
                Return myTsiList
            End Get
            Set(ByVal Value As Parameter.CTsiCollection)
                myTsiList = Value
            End Set
        End Property
        Private myTsiList As Parameter.CTsiCollection
    End Class

    ''' <summary>
    ''' Holds a single TSI setting instead of a collection, along with the same Enable and
    ''' NotExistSpecifiedBox texts as CTsi.
    ''' </summary>
    Public Class CTsiInf
        Public Sub New()
            myEnable = "False"
            ' The default here is Print, while CTsi starts this value as an empty string, so the
            ' two classes start from different defaults.
            myNotExistSpecifiedBox = "Print"
            myTsiSetting = New Parameter.CTsiSetting
        End Sub
        ''' <summary>
        ''' The single setting is duplicated through its own Copy, and the two strings are assigned
        ''' directly.
        ''' </summary>
        Public Function Copy() As CTsiInf
            Dim result As New CTsiInf
            With result
                .Enable = Enable
                .NotExistSpecifiedBox = NotExistSpecifiedBox
                .SetTsiInf = SetTsiInf.Copy
            End With
            Return result
        End Function
        ''' <summary>
        ''' Compares the two texts exactly and leaves the comparison of the setting to that type's
        ''' Equals, returning False at the first difference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not SetTsiInf.Equals(.SetTsiInf) Then Return False
            End With
            Return True
        End Function

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)

                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal Value As String)
                myNotExistSpecifiedBox = Value
            End Set
        End Property
        Private myNotExistSpecifiedBox As String


        ''' <summary>
        ''' The property name SetTsiInf differs from its backing field myTsiSetting. Copy and Equals
        ''' refer to the setting only through this property.
        ''' </summary>
        Public Property SetTsiInf() As Parameter.CTsiSetting
            Get
                Return myTsiSetting
            End Get
            Set(ByVal Value As Parameter.CTsiSetting)
                myTsiSetting = Value
            End Set
        End Property
        Private myTsiSetting As Parameter.CTsiSetting

    End Class

End Namespace
