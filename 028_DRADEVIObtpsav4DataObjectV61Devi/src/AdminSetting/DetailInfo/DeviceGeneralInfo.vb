' Holds device administration detail data as plain property-bag classes: controller lists, general
' device information with its contact details, loaded options, and a sensor description. Every
' class uses the same three-part pattern. The constructor gives each field a starting value: ""
' for strings and new instances for nested objects. Copy builds a fresh instance and fills it
' field by field, calling the nested objects' own Copy. The typed Equals overload compares field
' by field and stops at the first difference. Copy and Equals call members without Nothing checks,
' so they rely on the constructor defaults staying in place unless a setter replaces them.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' The XML namespace set here is also used by CDeviceGeneralInfo. Documents written with this
    ''' namespace are matched on it when read, so changing the string separates the class from
    ''' existing XML.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV61.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList
        ''' <summary>
        ''' Starts as an empty collection from the constructor. Copy and Equals call methods on it
        ''' directly, so assigning Nothing through the setter makes both of them throw
        ''' NullReferenceException.
        ''' </summary>
        Private myControllerDetailList As CControllerDetailCollection
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal Value As CControllerDetailCollection)
                myControllerDetailList = Value
            End Set
        End Property

        Private myReportPrintList As CReportPrintCollection
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal Value As CReportPrintCollection)
                myReportPrintList = Value
            End Set
        End Property

        Private myPdlInfoList As CPdlInfoCollection
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal Value As CPdlInfoCollection)
                myPdlInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' Creates all three collections empty so that a new instance never holds Nothing. Copy and
        ''' Equals depend on that, because they dereference each list without checking it first.
        ''' </summary>
        Public Sub New()
            myControllerDetailList = New CControllerDetailCollection()
            myReportPrintList = New CReportPrintCollection()
            myPdlInfoList = New CPdlInfoCollection()
        End Sub

        ''' <summary>
        ''' Builds a new instance and then replaces the constructor's empty collections with the
        ''' result of each collection's own Copy. Whether the copied items are shared with this
        ''' instance depends on those Copy methods, not on this one.
        ''' </summary>
        Public Function Copy() As CControllerInfList
            Dim objInfo As CControllerInfList

            objInfo = New CControllerInfList()
            With objInfo
                .ControllerDetailList = Me.ControllerDetailList.Copy()
                .ReportPrintList = Me.ReportPrintList.Copy()
                .PdlInfoList = Me.PdlInfoList.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' This overload takes a CControllerInfList, so only calls with that static type bind here;
        ''' a call through an Object reference goes to Object.Equals instead. The lists are compared
        ''' in order and the first mismatch returns False, so True means all three collections
        ''' reported equal. A Nothing argument raises NullReferenceException at the first
        ''' .ControllerDetailList access.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            With objInfo

                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then Return False
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then Return False
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then Return False

            End With

            ' This is reached only when none of the three comparisons above returned early.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Device General Information
    ''' </summary> 
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV61.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ' Company
        Private myCompany As String
        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal Value As String)
                myCompany = Value
            End Set
        End Property
        ' Oem
        Private myOem As String
        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal Value As String)
                myOem = Value
            End Set
        End Property
        ' ProductName
        Private myProductName As String
        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal Value As String)
                myProductName = Value
            End Set
        End Property
        ' ProductID
        Private myProductID As String
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property
        ' SerialNumber
        Private mySerialNumber As String
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        ' External Interface Mode
        Private myExternalIfMode As String
        ''' <summary>
        ''' This is the only named value for ExternalIfMode. The setter below accepts any string,
        ''' including values that match no constant.
        ''' </summary>
        Public Const ExternalIfMode_MODE1 As String = "Mode1"
        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal Value As String)
                myExternalIfMode = Value
            End Set
        End Property
        ' General Contact
        Private myGeneralContact As CGeneralContact
        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal Value As CGeneralContact)
                myGeneralContact = Value
            End Set
        End Property
        ' User Contact
        Private myUserContanct As CUserContanct
        ''' <summary>
        ''' The element name is fixed in XML as UserContact, while the property keeps the spelling
        ''' UserContanct. Renaming the property leaves the XML unchanged, but editing this
        ''' ElementName would stop existing documents from filling the property.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                Return myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
        End Property
        ' Time
        Private myTime As Device.Common.CCommonTime
        ''' <summary>
        ''' CCommonTime comes from the Device.Common namespace. It is copied and compared through
        ''' its own Copy and Equals, like the other nested objects.
        ''' </summary>
        Public Property Time() As Device.Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As Device.Common.CCommonTime)
                myTime = Value
            End Set
        End Property

        ' GreekEnable
        Private myGreekEnable As String
        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal Value As String)
                myGreekEnable = Value
            End Set
        End Property
        ' HebrewEnable
        Private myHebrewEnable As String
        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
        End Property
        ' MarketArea
        Private myMarketArea As String
        ''' <summary>
        ''' These are the named values for MarketArea. The setter does not check against them, so
        ''' callers comparing with these constants must match case exactly, because the Equals
        ''' checks below are ordinal.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
        End Property
        ' MarketArea2
        Private myMarketArea2 As String
        ''' <summary>
        ''' MarketArea2 repeats the three MarketArea values and adds five more. The two properties
        ''' are stored independently, and nothing here keeps them consistent with each other.
        ''' </summary>
        Public Const MarketArea2_Japan As String = "Japan"
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea2_Europe As String = "Europe"
        Public Const MarketArea2_Others1 As String = "Others1"
        Public Const MarketArea2_Others2 As String = "Others2"
        Public Const MarketArea2_Others3 As String = "Others3"
        Public Const MarketArea2_Others4 As String = "Others4"
        Public Const MarketArea2_Others5 As String = "Others5"


        Public Property MarketArea2() As String
            Get
                Return myMarketArea2
            End Get
            Set(ByVal Value As String)
                myMarketArea2 = Value
            End Set
        End Property

        'FaxMarketArea
        Private myFaxMarketArea As String
        ''' <summary>
        ''' These are the named two-letter values for FaxMarketArea. As with the other constant
        ''' groups, the setter accepts any string, so the constants only help callers compare
        ''' values, for example against "JP".
        ''' </summary>
        Public Const FaxMarketArea_JP As String = "JP"
        Public Const FaxMarketArea_AU As String = "AU"
        Public Const FaxMarketArea_NZ As String = "NZ"
        Public Const FaxMarketArea_EU As String = "EU"
        Public Const FaxMarketArea_DE As String = "DE"
        Public Const FaxMarketArea_GB As String = "GB"
        Public Const FaxMarketArea_FR As String = "FR"
        Public Const FaxMarketArea_CH As String = "CH"
        Public Const FaxMarketArea_NL As String = "NL"
        Public Const FaxMarketArea_BE As String = "BE"
        Public Const FaxMarketArea_BR As String = "BR"
        Public Const FaxMarketArea_AT As String = "AT"
        Public Const FaxMarketArea_NO As String = "NO"
        Public Const FaxMarketArea_SE As String = "SE"
        Public Const FaxMarketArea_FI As String = "FI"
        Public Const FaxMarketArea_IE As String = "IE"
        Public Const FaxMarketArea_DK As String = "DK"
        Public Const FaxMarketArea_IT As String = "IT"
        Public Const FaxMarketArea_ES As String = "ES"
        Public Const FaxMarketArea_PT As String = "PT"
        Public Const FaxMarketArea_PL As String = "PL"
        Public Const FaxMarketArea_ZA As String = "ZA"
        Public Const FaxMarketArea_TW As String = "TW"
        Public Const FaxMarketArea_SA As String = "SA"
        Public Const FaxMarketArea_CN As String = "CN"
        Public Const FaxMarketArea_MY As String = "MY"
        Public Const FaxMarketArea_SG As String = "SG"
        Public Const FaxMarketArea_KR As String = "KR"
        Public Const FaxMarketArea_US As String = "US"
        Public Const FaxMarketArea_CA As String = "CA"
        Public Const FaxMarketArea_AR As String = "AR"
        Public Const FaxMarketArea_HK As String = "HK"
        Public Const FaxMarketArea_OT As String = "OT"
        Public Const FaxMarketArea_VN As String = "VN"
        Public Const FaxMarketArea_PH As String = "PH"
        Public Const FaxMarketArea_RU As String = "RU"
        Public Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal Value As String)
                myFaxMarketArea = Value
            End Set
        End Property

        ' Fls
        Private myFls As String
        ''' <summary>
        ''' These are the named values for Fls. Any string is still stored unchanged by the setter.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"
        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal Value As String)
                myFls = Value
            End Set
        End Property
        ' Type8K
        Private myType8K As String
        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal Value As String)
                myType8K = Value
            End Set
        End Property
        'Type16K
        Private myType16K As String
        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal Value As String)
                myType16K = Value
            End Set
        End Property
        ' Version
        Private myVersionList As CVersionCollection
        ''' <summary>
        ''' The collection is created empty in the constructor. It is copied and compared through
        ''' CVersionCollection's own Copy and Equals.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                myVersionList = Value
            End Set
        End Property

        ' DeviceID
        Private myDeviceID As String
        Public Property DeviceID() As String
            Get
                Return myDeviceID
            End Get
            Set(ByVal Value As String)
                myDeviceID = Value
            End Set
        End Property

        ' ***  Following is not defined 
        '    - HardwareConfiguration

        Public Sub New()
            ' Every string starts as "" and every nested object as a new instance, so Copy and
            ' Equals on an untouched instance never dereference Nothing. Any new field must be
            ' added here, in Copy and in Equals. Otherwise a copy silently drops the field, and
            ' Equals ignores any difference in it.
            Me.myCompany = ""
            Me.myOem = ""
            Me.myProductName = ""
            Me.myProductID = ""
            Me.mySerialNumber = ""

            Me.myExternalIfMode = ""
            Me.myGeneralContact = New CGeneralContact()
            Me.myUserContanct = New CUserContanct()
            Me.myTime = New Device.Common.CCommonTime()
            Me.myGreekEnable = ""
            Me.myHebrewEnable = ""
            Me.myMarketArea = ""
            Me.myMarketArea2 = ""
            Me.myFaxMarketArea = ""
            Me.myFls = ""
            Me.myType8K = ""
            Me.myType16K = ""
            Me.myVersionList = New CVersionCollection()
            Me.myDeviceID = ""
        End Sub

        ''' <summary>
        ''' Strings are assigned directly. .NET strings are immutable, so sharing the reference
        ''' cannot let one object change the other's text. The nested GeneralContact, UserContanct,
        ''' Time and VersionList values are produced by their own Copy methods.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            Dim objInfo As CDeviceGeneralInfo

            objInfo = New CDeviceGeneralInfo()
            With objInfo
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber

                .ExternalIfMode = Me.ExternalIfMode
                .GeneralContact = Me.GeneralContact.Copy()
                .UserContanct = Me.UserContanct.Copy()
                ' In VB, Copy without parentheses still calls the method. The property receives
                ' the returned object, not a delegate.
                .Time = Me.Time.Copy
                .GreekEnable = Me.GreekEnable
                .HebrewEnable = Me.HebrewEnable
                .MarketArea = Me.MarketArea
                .MarketArea2 = Me.MarketArea2
                .FaxMarketArea = Me.FaxMarketArea
                .Fls = Me.Fls
                .Type8K = Me.Type8K
                .Type16K = Me.Type16K
                .VersionList = Me.VersionList.Copy()
                .DeviceID = Me.DeviceID
            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' String fields are compared with String.Equals, which is ordinal and case-sensitive: a
        ''' MarketArea of "Japan" against "japan" returns False. If a field on this instance is
        ''' Nothing, the call throws. If only the other instance's field is Nothing, the check
        ''' returns False. A Nothing argument throws at the first access.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            With objInfo
                If Not Me.Company.Equals(.Company) Then Return False
                If Not Me.Oem.Equals(.Oem) Then Return False
                If Not Me.ProductName.Equals(.ProductName) Then Return False
                If Not Me.ProductID.Equals(.ProductID) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False

                If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then Return False
                If Not Me.GeneralContact.Equals(.GeneralContact) Then Return False
                If Not Me.UserContanct.Equals(.UserContanct) Then Return False
                If Not Me.Time.Equals(.Time) Then Return False
                If Not Me.GreekEnable.Equals(.GreekEnable) Then Return False
                If Not Me.HebrewEnable.Equals(.HebrewEnable) Then Return False
                If Not Me.MarketArea.Equals(.MarketArea) Then Return False
                If Not Me.MarketArea2.Equals(.MarketArea2) Then Return False
                If Not Me.FaxMarketArea.Equals(.FaxMarketArea) Then Return False
                If Not Me.Fls.Equals(.Fls) Then Return False
                If Not Me.Type8K.Equals(.Type8K) Then Return False
                If Not Me.Type16K.Equals(.Type16K) Then Return False
                If Not Me.VersionList.Equals(.VersionList) Then Return False
                If Not Me.DeviceID.Equals(.DeviceID) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' General Contact
    ''' </summary>    
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        ' SiteName
        Private mySiteName As String
        Public Property SiteName() As String
            Get
                Return mySiteName
            End Get
            Set(ByVal Value As String)
                mySiteName = Value
            End Set
        End Property
        ' Info
        Private myInfo As String
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property
        ' ProductHelpUrl
        Private myProductHelpUrl As String
        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                myProductHelpUrl = Value
            End Set
        End Property
        ' CorpUrl
        Private myCorpUrl As String
        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
        End Property
        ' SupplyInfo
        Private mySupplyInfo As String
        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
        End Property
        ' PhoneNumber
        Private myPhoneNumber As String
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property
        ' EmailAddress
        Private myEmailAddress As String
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
        End Property
        ' UtilityLink
        Private myUtilityLink As String
        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
        End Property
        ' OnlineHelpUrl
        Private myOnlineHelpUrl As String
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
        End Property
        ' DriverUrl
        Private myDriverUrl As String
        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal Value As String)
                myDriverUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' All ten fields start as "". Two new instances therefore compare equal under the Equals
        ''' below, and none of its calls can meet Nothing on this side.
        ''' </summary>
        Public Sub New()
            Me.mySiteName = ""
            Me.myInfo = ""
            Me.myProductHelpUrl = ""
            Me.myCorpUrl = ""
            Me.mySupplyInfo = ""
            Me.myPhoneNumber = ""
            Me.myEmailAddress = ""
            Me.myUtilityLink = ""
            Me.myOnlineHelpUrl = ""
            Me.myDriverUrl = ""
        End Sub

        ''' <summary>
        ''' Copies all ten strings into a new instance. No nested objects exist here, so the copy
        ''' shares nothing that either side can change.
        ''' </summary>
        Public Function Copy() As CGeneralContact
            Dim objInfo As CGeneralContact

            objInfo = New CGeneralContact()
            With objInfo
                .SiteName = Me.SiteName
                .Info = Me.Info
                .ProductHelpUrl = Me.ProductHelpUrl
                .CorpUrl = Me.CorpUrl
                .SupplyInfo = Me.SupplyInfo
                .PhoneNumber = Me.PhoneNumber
                .EmailAddress = Me.EmailAddress
                .UtilityLink = Me.UtilityLink
                .OnlineHelpUrl = Me.OnlineHelpUrl
                .DriverUrl = Me.DriverUrl
            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' Compares the ten strings ordinally in declaration order and returns False at the first
        ''' mismatch. A differently cased EmailAddress counts as different. A Nothing argument
        ''' raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                If Not Me.SiteName.Equals(.SiteName) Then Return False
                If Not Me.Info.Equals(.Info) Then Return False
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then Return False
                If Not Me.CorpUrl.Equals(.CorpUrl) Then Return False
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then Return False
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then Return False
                If Not Me.EmailAddress.Equals(.EmailAddress) Then Return False
                If Not Me.UtilityLink.Equals(.UtilityLink) Then Return False
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then Return False
                If Not Me.DriverUrl.Equals(.DriverUrl) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' ------------------------------------------------------------
    ''' <summary>
    ''' Loading Option
    ''' </summary>
    ''' <remarks>Option Infomation</remarks>
    ''' ------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Option")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' These seven fields are composite parts, each with its own Copy and Equals. The
        ''' constructor fills them with new instances, and IsSupportHddFunction reads myHdd and
        ''' mySsd directly.
        ''' </summary>
        Private myHdd As CHdd
        Private mySsd As CSsd
        Private myMemory As CMemory
        Private myDuplex As CDuplex
        Private myAdf As CAdf
        Private myInputUnit As CInputUnit
        Private myOutputUnit As COutputUnit

        Private myKmrds As String
        Private myExternalTrackManagementDevice As String
        Private myKeyCounter As String
        Private myCardAuthenticationDevice As String
        Private myBiometricAuthenticationDevice As String
        Private myLoadableDevice As String
        Private myEnableCardType As CEnableCardType

        ' 2009.09.02 ADD START
        Private myBiometricAuthDeviceType As String
        ' 2009.09.02 ADD END

        Public Const Com_On As String = "On"
        ''' <summary>
        ''' "On" and "Off" are offered as named values for the string flags below. No setter or
        ''' method in this class checks a flag against them.
        ''' </summary>
        Public Const Com_Off As String = "Off"


        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As CHdd)
                myHdd = Value
            End Set
        End Property

        Public Property Ssd() As CSsd
            Get
                Return mySsd
            End Get
            Set(ByVal Value As CSsd)
                mySsd = Value
            End Set
        End Property

        Public Property Memory() As CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal Value As CMemory)
                myMemory = Value
            End Set
        End Property

        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As CDuplex)
                myDuplex = Value
            End Set
        End Property

        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal Value As CAdf)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as the element Input instead of the property name. Changing the name breaks
        ''' reading of existing XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal Value As CInputUnit)
                myInputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as the element Output, for the same reason as InputUnit.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal Value As COutputUnit)
                myOutputUnit = Value
            End Set
        End Property

        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
        End Property

        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                myExternalTrackManagementDevice = Value
            End Set
        End Property

        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
        End Property

        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myCardAuthenticationDevice = Value
            End Set
        End Property

        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myBiometricAuthenticationDevice = Value
            End Set
        End Property

        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal Value As String)
                myLoadableDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' The element name matches the property name. It is set explicitly, so renaming the
        ''' property does not change the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                Return myEnableCardType
            End Get
            Set(ByVal Value As CEnableCardType)
                myEnableCardType = Value
            End Set
        End Property

        ' 2009.09.02 ADD START
        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
        End Property
        ' 2009.09.02 ADD END

        ''' ------------------------------------------------------------
        ''' <summary>
        ''' Initialize the Class.
        ''' </summary>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------
        Public Sub New()
            ' Creates every part object and sets every string flag to "". Copy, Equals and
            ' IsSupportHddFunction all rely on these fields being non-Nothing.
            Me.myHdd = New CHdd()
            Me.mySsd = New CSsd()
            Me.myMemory = New CMemory()
            Me.myDuplex = New CDuplex()
            Me.myAdf = New CAdf()
            Me.myInputUnit = New CInputUnit()
            Me.myOutputUnit = New COutputUnit()

            Me.myKmrds = ""
            Me.myExternalTrackManagementDevice = ""
            Me.myKeyCounter = ""
            Me.myCardAuthenticationDevice = ""
            Me.myBiometricAuthenticationDevice = ""
            Me.myLoadableDevice = ""
            Me.myEnableCardType = New CEnableCardType()

            ' 2009.09.02 ADD START
            Me.myBiometricAuthDeviceType = ""
            ' 2009.09.02 ADD END

        End Sub

        ''' ------------------------------------------------------------
        ''' <summary>
        ''' Copy the Object
        ''' </summary>
        ''' <returns>Copied Object</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------
        Public Function Copy() As CLoadingOption
            ' Builds the copy from a fresh instance. Each composite part is replaced by its own
            ' Copy result, and the string flags are assigned directly. BiometricAuthDeviceType has
            ' to stay in both this method and Equals, or copies lose it and comparisons ignore it.
            Dim objInfo As CLoadingOption

            objInfo = New CLoadingOption()

            With objInfo

                ' Media
                .Hdd = Me.Hdd.Copy()
                .Ssd = Me.Ssd.Copy()
                .Memory = Me.Memory.Copy()
                .Duplex = Me.Duplex.Copy()
                .Adf = Me.Adf.Copy()
                .InputUnit = Me.InputUnit.Copy()
                .OutputUnit = Me.OutputUnit.Copy()
                .Kmrds = Me.Kmrds
                .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
                .KeyCounter = Me.KeyCounter
                .CardAuthenticationDevice = Me.CardAuthenticationDevice
                .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
                .LoadableDevice = Me.LoadableDevice
                .EnableCardType = Me.EnableCardType.Copy()

                ' 2009.09.02 ADD START 
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
                ' 2009.09.02 ADD END

            End With

            Return objInfo
        End Function

        ''' ------------------------------------------------------------
        ''' <summary>
        ''' Compare two object.
        ''' </summary>
        ''' <param name="objInfo">Target Object to be compared</param>
        ''' <returns>Compare result</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            ' Compares the composite parts through their own Equals, then the string flags
            ' ordinally, and stops at the first difference. A flag of "On" against "on" is
            ' unequal. A Nothing argument throws at the first member access.
            With objInfo

                ' Media
                If Not Me.Hdd.Equals(.Hdd) Then Return False
                If Not Me.Ssd.Equals(.Ssd) Then Return False

                If Not Me.Memory.Equals(.Memory) Then Return False
                If Not Me.Duplex.Equals(.Duplex) Then Return False
                If Not Me.Adf.Equals(.Adf) Then Return False
                If Not Me.InputUnit.Equals(.InputUnit) Then Return False
                If Not Me.OutputUnit.Equals(.OutputUnit) Then Return False
                If Not Me.Kmrds.Equals(.Kmrds) Then Return False
                If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then Return False
                If Not Me.KeyCounter.Equals(.KeyCounter) Then Return False
                If Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then Return False
                If Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then Return False
                If Not Me.LoadableDevice.Equals(.LoadableDevice) Then Return False
                If Not Me.EnableCardType.Equals(.EnableCardType) Then Return False
                ' 2009.09.02 ADD START
                If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then Return False
                ' 2009.09.02 ADD END

            End With

            Return True
        End Function

        ''' ------------------------------------------------------------
        ''' <summary>
        ''' Check whether the Hdd function is supported
        ''' </summary>
        ''' <returns></returns>
        ''' ------------------------------------------------------------
        Public Function IsSupportHddFunction() As Boolean
            ' The HDD check runs first and short-circuits: an installed HDD returns True without
            ' looking at the SSD. Otherwise only an SSD whose GetSsdType returns Ssd1G counts. For
            ' example, no HDD and Ssd1G gives True, while no HDD and any other SSD type gives
            ' False. If either part was set to Nothing, this throws.
            If Me.myHdd.IsInstalled Then Return True
            ' Reads the private field rather than the Ssd property. Both refer to the same object,
            ' so a value assigned through the setter is what gets tested here.
            If Me.mySsd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G Then Return True
            Return False
        End Function

    End Class

    ''' ------------------------------------------------------------
    ''' <summary>
    ''' 搭載されているセンサーの詳細情報を保持する。
    ''' </summary>
    ''' ------------------------------------------------------------
    Public Class CSensor

        ''' <summary>
        ''' "FullColor" serves as both the constructor default and the only value IsColor accepts.
        ''' Because the constant is private, callers cannot name it and have to match the exact
        ''' text.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"


        ''' <summary>
        ''' Holds the color space text. It is compared ordinally by Equals and IsColor, so case
        ''' differences matter.
        ''' </summary>
        Private myColorSpace As String
        Public Property ColorSpace() As String
            Get
                Return Me.myColorSpace
            End Get
            Set(ByVal Value As String)
                Me.myColorSpace = Value
            End Set
        End Property


        ''' ------------------------------------------------------------
        ''' <summary>
        ''' Initialize the Class.
        ''' </summary>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------
        Public Sub New()
            ' A new sensor starts in full color, so IsColor returns True until ColorSpace is
            ' changed.
            Me.myColorSpace = COLORSPACE_COLOR
        End Sub


        ''' ------------------------------------------------------------
        ''' <summary>
        ''' Copy the Object
        ''' </summary>
        ''' <returns>Copied Object</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------
        Public Function Copy() As CSensor
            ' Only ColorSpace exists to copy. Strings are immutable, so the copy and the original
            ' cannot affect each other.
            Dim objInfo As New CSensor()
            objInfo.ColorSpace = Me.ColorSpace
            Return objInfo
        End Function

        ''' ------------------------------------------------------------
        ''' <summary>
        ''' Compare two object.
        ''' </summary>
        ''' <param name="objInfo">Target Object to be compared</param>
        ''' <returns>Compare result</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            ' Ordinal comparison of ColorSpace. A Nothing argument, or a Nothing ColorSpace on
            ' this instance, raises NullReferenceException. If only the argument's ColorSpace is
            ' Nothing, the result is False.
            If Not Me.ColorSpace.Equals(objInfo.ColorSpace) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Returns True only for an exact, case-sensitive match with "FullColor". Nothing, "",
        ''' "fullcolor" and any other text all return False. Unlike Equals, it does not throw when
        ''' the color space is Nothing.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                If Me.myColorSpace Is Nothing OrElse "".Equals(Me.myColorSpace) Then
                    Return False
                End If
                ' The comparison is called on the constant rather than on the field, so a Nothing
                ' field could not cause an exception at this point.
                If COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                    Return True
                End If
                Return False
            End Get
        End Property

    End Class

End Namespace
