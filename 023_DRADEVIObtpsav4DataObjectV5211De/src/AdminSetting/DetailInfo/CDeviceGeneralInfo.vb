' Describes a device's identity and configuration as XML-serializable data objects: a general
' information record with nested contact, time, version and contact parts, a contact record made
' only of strings, a record of installed hardware options, and a sensor color-space record. Every
' class follows the same pattern. The constructor puts a non-Nothing default in each field. Copy
' builds a new instance and fills it field by field, calling Copy on nested objects and reusing
' immutable strings. Equals compares fields in declaration order and returns False at the first
' mismatch. Setters never validate, and the public constants only name expected values.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Only the XML namespace is set here, so the XML type name stays the class name. The contact
    ''' and option classes below instead rename their XML types.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' Every string field starts empty in the constructor except the fax market area. Setters
        ''' can still store Nothing. A Nothing string on this instance makes Equals throw, while
        ''' Nothing only on the compared instance makes that String.Equals call return False.
        ''' </summary>
        Private myCompany As String
        Private myOem As String
        Private myProductName As String
        Private myProductID As String
        Private mySerialNumber As String
        ''' <summary>
        ''' Nested objects belong to this record: Copy assigns each one's own Copy result instead of
        ''' the same reference.
        ''' </summary>
        Private myGeneralContact As CGeneralContact
        Private myUserContanct As CUserContanct
        Private myTime As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CCommonTime
        Private myGreekEnable As String
        Private myHebrewEnable As String
        Private myMarketArea As String
        Private myMarketArea2 As String
        Private myFaxMarketArea As String
        Private myFls As String
        Private myType8K As String
        Private myType16K As String
        Private myVersionList As CVersionCollection
        Private myDeviceID As String

        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal value As String)
                myCompany = value
            End Set
        End Property

        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal value As String)
                myOem = value
            End Set
        End Property

        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal value As String)
                myProductName = value
            End Set
        End Property

        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal value As String)
                myProductID = value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property

        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                myGeneralContact = value
            End Set
        End Property

        ''' <summary>
        ''' The serialized element is named UserContact, so renaming the property in code leaves the
        ''' XML unchanged. That element name must stay fixed for existing data to load.
        ''' </summary>
        <XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                Return myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
        End Property

        ''' <summary>
        ''' Time is compared and copied through its own Equals and Copy, like the other nested
        ''' objects.
        ''' </summary>
        Public Property Time() As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CCommonTime)
                myTime = Value
            End Set
        End Property

        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal value As String)
                myGreekEnable = value
            End Set
        End Property

        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal value As String)
                myHebrewEnable = value
            End Set
        End Property

        ''' <summary>
        ''' MarketArea accepts any string, and these constants name its expected values. The
        ''' constructor leaves it empty, so an unset record holds none of them.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal value As String)
                myMarketArea = value
            End Set
        End Property

        ''' <summary>
        ''' MarketArea2 is a separate field with a wider set of named values than MarketArea.
        ''' Nothing in this class keeps the two consistent with each other.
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
            Set(ByVal value As String)
                myMarketArea2 = value
            End Set
        End Property

        ''' <summary>
        ''' The setter does not check values against this list. FaxMarketArea_OT is also the
        ''' constructor default.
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
            Set(ByVal value As String)
                myFaxMarketArea = value
            End Set
        End Property

        ''' <summary>
        ''' Fls accepts any string. These six constants name its expected values, and the
        ''' constructor default is empty.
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
            Set(ByVal value As String)
                myFls = value
            End Set
        End Property

        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal value As String)
                myType8K = value
            End Set
        End Property

        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal value As String)
                myType16K = value
            End Set
        End Property

        ''' <summary>
        ''' The version collection is copied and compared through its own Copy and Equals, so list
        ''' semantics are decided there.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                myVersionList = Value
            End Set
        End Property

        Public Property DeviceID() As String
            Get
                Return myDeviceID
            End Get
            Set(ByVal value As String)
                myDeviceID = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before assigning values read from
        ''' XML. Any element missing from the input keeps the default set here.
        ''' </summary>
        Public Sub New()
            myCompany = ""
            myOem = ""
            myProductName = ""
            myProductID = ""
            mySerialNumber = ""
            myGeneralContact = New CGeneralContact
            myUserContanct = New CUserContanct
            myTime = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CCommonTime
            myGreekEnable = ""
            myHebrewEnable = ""
            myMarketArea = ""
            myMarketArea2 = ""
            ' Unlike every other string field, the fax area starts at a named constant. Two fresh
            ' records therefore match each other but differ from any record whose fax area was set
            ' to another value.
            myFaxMarketArea = FaxMarketArea_OT
            myFls = ""
            myType8K = ""
            myType16K = ""
            myVersionList = New CVersionCollection
            myDeviceID = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning their references gives the new record values that
        ''' cannot change behind it. The four nested objects receive their own Copy results instead,
        ''' which replaces and discards the defaults the constructor just created.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            Dim objNewProperty As New CDeviceGeneralInfo
            With objNewProperty
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .GeneralContact = Me.GeneralContact.Copy
                .UserContanct = Me.UserContanct.Copy
                .Time = Me.Time.Copy
                .GreekEnable = Me.GreekEnable
                .HebrewEnable = Me.HebrewEnable
                .MarketArea = Me.MarketArea
                .MarketArea2 = Me.MarketArea2
                .FaxMarketArea = Me.FaxMarketArea
                .Fls = Me.Fls
                .Type8K = Me.Type8K
                .Type16K = Me.Type16K
                .VersionList = Me.VersionList.Copy
                .DeviceID = Me.DeviceID
            End With
            Return objNewProperty
        End Function

        ''' <summary>
        ''' Compares all eighteen fields in declaration order and returns False at the first
        ''' difference. String comparison is ordinal and case-sensitive, so serial numbers "AB12"
        ''' and "ab12" count as different. An argument of Nothing throws NullReferenceException at
        ''' the first member access.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            With objInfo
                If Not Me.Company.Equals(.Company) Then
                    Return False
                End If
                If Not Me.Oem.Equals(.Oem) Then
                    Return False
                End If
                If Not Me.ProductName.Equals(.ProductName) Then
                    Return False
                End If
                If Not Me.ProductID.Equals(.ProductID) Then
                    Return False
                End If
                If Not Me.SerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If
                If Not Me.GeneralContact.Equals(.GeneralContact) Then
                    Return False
                End If
                If Not Me.UserContanct.Equals(.UserContanct) Then
                    Return False
                End If
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
                If Not Me.GreekEnable.Equals(.GreekEnable) Then
                    Return False
                End If
                If Not Me.HebrewEnable.Equals(.HebrewEnable) Then
                    Return False
                End If
                If Not Me.MarketArea.Equals(.MarketArea) Then
                    Return False
                End If
                If Not Me.MarketArea2.Equals(.MarketArea2) Then
                    Return False
                End If
                If Not Me.FaxMarketArea.Equals(.FaxMarketArea) Then
                    Return False
                End If
                If Not Me.Fls.Equals(.Fls) Then
                    Return False
                End If
                If Not Me.Type8K.Equals(.Type8K) Then
                    Return False
                End If
                If Not Me.Type16K.Equals(.Type16K) Then
                    Return False
                End If
                If Not Me.VersionList.Equals(.VersionList) Then
                    Return False
                End If
                If Not Me.DeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Holds ten contact and link strings, serialized under the XML type name GeneralContact. All
    ''' of them start empty, so Copy and Equals work on a fresh instance without throwing.
    ''' </summary>
    <XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        Private mySiteName As String
        Private myInfo As String
        Private myProductHelpUrl As String
        Private myCorpUrl As String
        Private mySupplyInfo As String
        Private myPhoneNumber As String
        Private myEmailAddress As String
        Private myUtilityLink As String
        Private myOnlineHelpUrl As String
        Private myDriverUrl As String

        Public Property SiteName() As String
            Get
                Return mySiteName
            End Get
            Set(ByVal value As String)
                mySiteName = value
            End Set
        End Property

        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal value As String)
                myProductHelpUrl = value
            End Set
        End Property

        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal value As String)
                myCorpUrl = value
            End Set
        End Property

        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal value As String)
                mySupplyInfo = value
            End Set
        End Property

        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal value As String)
                myPhoneNumber = value
            End Set
        End Property

        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal value As String)
                myEmailAddress = value
            End Set
        End Property

        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal value As String)
                myUtilityLink = value
            End Set
        End Property

        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal value As String)
                myOnlineHelpUrl = value
            End Set
        End Property

        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal value As String)
                myDriverUrl = value
            End Set
        End Property

        ''' <summary>
        ''' Setting each string to empty rather than leaving Nothing lets Equals call String.Equals
        ''' on every field of a new instance.
        ''' </summary>
        Public Sub New()
            mySiteName = ""
            myInfo = ""
            myProductHelpUrl = ""
            myCorpUrl = ""
            mySupplyInfo = ""
            myPhoneNumber = ""
            myEmailAddress = ""
            myUtilityLink = ""
            myOnlineHelpUrl = ""
            myDriverUrl = ""
        End Sub

        ''' <summary>
        ''' Every field is an immutable string, so the copy shares no changeable state with the
        ''' source.
        ''' </summary>
        Public Function Copy() As CGeneralContact
            Dim objNewProperty As New CGeneralContact
            With objNewProperty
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
            Return objNewProperty
        End Function

        ''' <summary>
        ''' Uses the same first-mismatch pattern as the outer record. A field left Nothing on this
        ''' instance throws, while Nothing only on the argument's side just gives False. SiteName
        ''' "Main" against "main" returns False because the comparison is case-sensitive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                If Not Me.SiteName.Equals(.SiteName) Then
                    Return False
                End If
                If Not Me.Info.Equals(.Info) Then
                    Return False
                End If
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                End If
                If Not Me.CorpUrl.Equals(.CorpUrl) Then
                    Return False
                End If
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                End If
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If
                If Not Me.EmailAddress.Equals(.EmailAddress) Then
                    Return False
                End If
                If Not Me.UtilityLink.Equals(.UtilityLink) Then
                    Return False
                End If
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                End If
                If Not Me.DriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Serialized under the XML type name Option. It groups the installed-hardware parameter
    ''' objects, one string field, and a query over the storage options.
    ''' </summary>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"

        'Hdd
        Private myHdd As Parameter.CHdd
        Public Property Hdd() As Parameter.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As Parameter.CHdd)
                myHdd = Value
            End Set
        End Property

        'Ssd
        Private mySsd As Parameter.CSsd
        Public Property Ssd() As Parameter.CSsd
            Get
                Return mySsd
            End Get
            Set(ByVal Value As Parameter.CSsd)
                mySsd = Value
            End Set
        End Property

        'Memory
        Private myMemory As Parameter.CMemory
        Public Property Memory() As Parameter.CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal Value As Parameter.CMemory)
                myMemory = Value
            End Set
        End Property

        'Duplex
        Private myDuplex As Parameter.CDuplex
        Public Property Duplex() As Parameter.CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As Parameter.CDuplex)
                myDuplex = Value
            End Set
        End Property

        'Adf
        Private myAdf As Parameter.CAdf
        Public Property Adf() As Parameter.CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal Value As Parameter.CAdf)
                myAdf = Value
            End Set
        End Property

        'Input
        Private myInputUnit As Parameter.CInputUnit
        ''' <summary>
        ''' The element is written and read as Input, while the property keeps the name InputUnit.
        ''' </summary>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As Parameter.CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal Value As Parameter.CInputUnit)
                myInputUnit = Value
            End Set
        End Property

        'Kmrds
        Private myKmrds As String
        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
        End Property

        'MicroSd
        Private myMicroSd As Parameter.CMircoSd
        Public Property MircoSd() As Parameter.CMircoSd
            Get
                Return myMicroSd
            End Get
            Set(ByVal Value As Parameter.CMircoSd)
                myMicroSd = Value
            End Set
        End Property

        ''' <summary>
        ''' Every nested option gets a default object and Kmrds an empty string. Equals and
        ''' IsSupportHddFunction depend on these non-Nothing values to avoid NullReferenceException
        ''' on a fresh instance.
        ''' </summary>
        Public Sub New()
            myHdd = New Parameter.CHdd
            mySsd = New Parameter.CSsd
            myMemory = New Parameter.CMemory
            myDuplex = New Parameter.CDuplex
            myAdf = New Parameter.CAdf
            myInputUnit = New Parameter.CInputUnit
            myKmrds = ""
            myMicroSd = New Parameter.CMircoSd
        End Sub

        ''' <summary>
        ''' Nested options are replaced by their own Copy results. Kmrds is a string, so its
        ''' reference is reused.
        ''' </summary>
        Public Function Copy() As CLoadingOption
            Dim objNewProperty As New CLoadingOption
            With objNewProperty
                .Hdd = Me.Hdd.Copy
                .Ssd = Me.Ssd.Copy
                .Memory = Me.Memory.Copy
                .Duplex = Me.Duplex.Copy
                .Adf = Me.Adf.Copy
                .InputUnit = Me.InputUnit.Copy
                .Kmrds = Me.Kmrds
                .MircoSd = Me.MircoSd.Copy
            End With
            Return objNewProperty
        End Function

        ''' <summary>
        ''' Checks the eight members in declaration order and stops at the first difference. Kmrds
        ''' is compared ordinally and case-sensitively. Passing Nothing as the argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            With objInfo
                If Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                End If
                If Not Me.Ssd.Equals(.Ssd) Then
                    Return False
                End If
                If Not Me.Memory.Equals(.Memory) Then
                    Return False
                End If
                If Not Me.Duplex.Equals(.Duplex) Then
                    Return False
                End If
                If Not Me.Adf.Equals(.Adf) Then
                    Return False
                End If
                If Not Me.InputUnit.Equals(.InputUnit) Then
                    Return False
                End If
                If Not Me.Kmrds.Equals(.Kmrds) Then
                    Return False
                End If
                If Not Me.MircoSd.Equals(.MircoSd) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Returns True when the HDD reports installed, or otherwise when the SSD type is exactly
        ''' Ssd1G. The SSD is queried only when the HDD check fails. With no HDD and an Ssd1G type
        ''' the result is True; with no HDD and any other SSD type it is False. It reads the fields
        ''' directly, so an Hdd or Ssd set to Nothing through the properties throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function IsSupportHddFunction() As Boolean
            If Me.myHdd.IsInstalled Then
                Return True
            End If
            If Me.mySsd.GetSsdType() = Device.AdminSetting.DetailInfo.Parameter.CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            End If
            Return False
        End Function

    End Class

    ''' <summary>
    ''' Holds one color-space string and reports whether it names full color.
    ''' </summary>
    Public Class CSensor

        'Color Space
        Private Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String

        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal value As String)
                myColorSpace = value
            End Set
        End Property

        ''' <summary>
        ''' New sensors default to full color, so IsColor is True until ColorSpace is changed.
        ''' </summary>
        Public Sub New()
            myColorSpace = COLORSPACE_COLOR
        End Sub

        ''' <summary>
        ''' A single string field, so the copy shares nothing changeable with the source.
        ''' </summary>
        Public Function Copy() As CSensor
            Dim objNewSensor As New CSensor
            objNewSensor.ColorSpace = Me.ColorSpace
            Return objNewSensor
        End Function

        ''' <summary>
        ''' Makes an ordinal, case-sensitive comparison of the one field. Nothing as the argument
        ''' throws, and so does Nothing in this instance's ColorSpace.
        ''' </summary>
        Public Function [Equals](ByVal objInfo As CSensor) As Boolean
            If Not Me.ColorSpace.Equals(objInfo.ColorSpace) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Nothing or an empty value gives False. The exact string FullColor gives True. Every
        ''' other value gives False, including a different letter case such as fullcolor.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                If myColorSpace Is Nothing OrElse "".Equals(myColorSpace) Then
                    Return False
                ElseIf COLORSPACE_COLOR.Equals(myColorSpace) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

    End Class

End Namespace
