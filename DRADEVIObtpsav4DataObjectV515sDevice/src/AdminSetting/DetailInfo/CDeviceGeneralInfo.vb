' Holds a device's general identification and regional settings as a plain XML-serializable data
' object: company, product and serial fields, contact and time sub-objects, market areas, Fls, the
' 8K/16K fields and a version list. Every property is a read/write wrapper over a private field
' and does no validation. The public constants list the values that the market-area,
' fax-market-area and Fls fields are expected to hold, but the setters accept any string. Copy and
' Equals walk the same nineteen properties. They copy nested objects through those objects' own
' Copy and compare them through their own Equals.
Namespace AdminSetting.DetailInfo
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        'Company Name
        Private myCompany As String = "" '2010/03/03 Add
        ''' <summary>
        ''' String fields start as "" rather than Nothing. An object built by New, or deserialized
        ''' from XML that omits this element, therefore already has non-Nothing text that Equals can
        ''' call String.Equals on.
        ''' </summary>
        Public Property Company() As String
            Get
                Return Me.myCompany
            End Get
            Set(ByVal Value As String)
                Me.myCompany = Value
            End Set
        End Property

        'OEM
        Private myOem As String = "" '2010/03/03 Add
        Public Property Oem() As String
            Get
                Return Me.myOem
            End Get
            Set(ByVal Value As String)
                Me.myOem = Value
            End Set
        End Property

        'Product Name
        Private myProductName As String = ""
        Public Property ProductName() As String
            Get
                Return Me.myProductName
            End Get
            Set(ByVal Value As String)
                Me.myProductName = Value
            End Set
        End Property

        'Product ID
        Private myProductID As String = ""
        Public Property ProductID() As String
            Get
                Return Me.myProductID
            End Get
            Set(ByVal Value As String)
                Me.myProductID = Value
            End Set
        End Property

        'Serial Number
        Private mySerialNumber As String = ""
        Public Property SerialNumber() As String
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal Value As String)
                Me.mySerialNumber = Value
            End Set
        End Property

        'ExternalIfMode
        Private myExternalIfMode As String = "" '2010/03/03 Add
        Public Property ExternalIfMode() As String
            Get
                Return Me.myExternalIfMode
            End Get
            Set(ByVal Value As String)
                Me.myExternalIfMode = Value
            End Set
        End Property

        'General Contact
        Private myGeneralContact As New CGeneralContact
        ''' <summary>
        ''' Nested objects are created eagerly. Copy calls GeneralContact.Copy and Equals calls
        ''' GeneralContact.Equals without checking for Nothing, so this property must keep an
        ''' instance.
        ''' </summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return Me.myGeneralContact
            End Get
            Set(ByVal Value As CGeneralContact)
                Me.myGeneralContact = Value
            End Set
        End Property

        'UserContact
        Private myUserContanct As New CUserContanct
        ''' <summary>
        ''' XmlSerializer reads and writes this property under the element name "UserContact"
        ''' instead of the property's own name. The XML shape is fixed by this attribute, not by the
        ''' spelling of the property.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct '2010/03/03 Add
            Get
                Return Me.myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                Me.myUserContanct = Value
            End Set
        End Property
    
        'Time
        Private myTime As New Common.CCommonTime
        ''' <summary>
        ''' Like the other nested members, Time is duplicated in Copy through its own Copy rather
        ''' than by assigning the reference.
        ''' </summary>
        Public Property Time() As Common.CCommonTime
            Get
                Return Me.myTime
            End Get
            Set(ByVal Value As Common.CCommonTime)
                Me.myTime = Value
            End Set
        End Property

        'Greek enable 
        Private myGreekEnable As String = ""
        Public Property GreekEnable() As String
            Get
                Return Me.myGreekEnable
            End Get
            Set(ByVal Value As String)
                Me.myGreekEnable = Value
            End Set
        End Property

        'Hebrew enable 
        Private myHebrewEnable As String = ""
        Public Property HebrewEnable() As String
            Get
                Return Me.myHebrewEnable
            End Get
            Set(ByVal Value As String)
                Me.myHebrewEnable = Value
            End Set
        End Property

        'Market Area
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        'Market Area2
        Public Const MarketArea2_Japan As String = "Japan"
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea2_Europe As String = "Europe"
        Public Const MarketArea2_Others1 As String = "Others1"
        Public Const MarketArea2_Others2 As String = "Others2"
        Public Const MarketArea2_Others3 As String = "Others3"
        Public Const MarketArea2_Others4 As String = "Others4"
        Public Const MarketArea2_Others5 As String = "Others5"

        ''' <summary>
        ''' MarketArea is expected to hold one of the MarketArea_ constants, and MarketArea2 one of
        ''' the MarketArea2_ constants. The two sets share the texts Japan, NorthAmerica and Europe,
        ''' and only MarketArea2 adds Others1 to Others5. Nothing here checks the value, and both
        ''' fields default to "".
        ''' </summary>
        Private myMarketArea As String = ""
        Public Property MarketArea() As String
            Get
                Return Me.myMarketArea
            End Get
            Set(ByVal Value As String)
                Me.myMarketArea = Value
            End Set
        End Property

        Private myMarketArea2 As String = ""
        Public Property MarketArea2() As String
            Get
                Return Me.myMarketArea2
            End Get
            Set(ByVal Value As String)
                Me.myMarketArea2 = Value
            End Set
        End Property

        'Fax Market Area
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

        ''' <summary>
        ''' Unlike the other string fields, FaxMarketArea defaults to FaxMarketArea_OT, so a new
        ''' object holds "OT" until another code is assigned.
        ''' </summary>
        Private myFaxMarketArea As String = FaxMarketArea_OT
        Public Property FaxMarketArea() As String
            Get
                Return Me.myFaxMarketArea
            End Get
            Set(ByVal Value As String)
                Me.myFaxMarketArea = Value
            End Set
        End Property

        'Fls Capability
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>
        ''' Fls is expected to hold one of Fls_Fls1 to Fls_Fls6, but it defaults to "" and the
        ''' setter accepts any text.
        ''' </summary>
        Private myFls As String = ""
        Public Property Fls() As String
            Get
                Return Me.myFls
            End Get
            Set(ByVal Value As String)
                Me.myFls = Value
            End Set
        End Property

        'Type 8K
        Private myType8K As String = ""
        Public Property Type8K() As String
            Get
                Return Me.myType8K
            End Get
            Set(ByVal Value As String)
                Me.myType8K = Value
            End Set
        End Property

        'Type 16K
        Private myType16K As String = ""
        Public Property Type16K() As String
            Get
                Return Me.myType16K
            End Get
            Set(ByVal Value As String)
                Me.myType16K = Value
            End Set
        End Property

        'Version
        Private myVersionList As New CVersionCollection
        ''' <summary>
        ''' Starts as an empty CVersionCollection; Copy and Equals pass it to that collection's own
        ''' Copy and Equals.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return Me.myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                Me.myVersionList = Value
            End Set
        End Property

        'Device ID
        Private myDeviceID As String = ""
        Public Property DeviceID() As String
            Get
                Return Me.myDeviceID
            End Get
            Set(ByVal value As String)
                Me.myDeviceID = value
            End Set
        End Property


        ''' <summary>
        ''' XmlSerializer uses this parameterless constructor; all defaults come from the field
        ''' initializers above.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CDeviceGeneralInfo
            ' Strings are immutable in .NET, so assigning them directly leaves no mutable state
            ' shared between the two objects. GeneralContact, UserContanct, Time and VersionList
            ' go through their own Copy instead of having their references assigned.
            Dim objCopy As New CDeviceGeneralInfo
            With objCopy
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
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
            Return objCopy
        End Function

        ''' <summary>
        ''' Checks the same nineteen properties in the same order as Copy and returns False at the
        ''' first difference. objInfo must not be Nothing, and each string property of this object
        ''' must be non-Nothing, because String.Equals is called on it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' String.Equals(String) compares ordinally and is case-sensitive. For example, a
            ' FaxMarketArea of "jp" against "JP" counts as a difference, and the method returns
            ' False even though both spell the FaxMarketArea_JP code apart from case.
            With objInfo
                'Company
                If Not Me.Company.Equals(.Company) Then
                    Return False
                End If

                'OEM
                If Not Me.Oem.Equals(.Oem) Then
                    Return False
                End If

                'ProductName
                If Not Me.ProductName.Equals(.ProductName) Then
                    Return False
                End If

                'ProductId
                If Not Me.ProductID.Equals(.ProductID) Then
                    Return False
                End If

                'SerialNumber
                If Not Me.SerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If

                'ExternalIfMode
                If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then
                    Return False
                End If

                'GeneralContact
                If Not Me.GeneralContact.Equals(.GeneralContact) Then
                    ' Contacts, time and the version list are judged by their own Equals methods,
                    ' so what counts as equal for them is decided in those types.
                    Return False
                End If

                'UserContact
                If Not Me.UserContanct.Equals(.UserContanct) Then
                    Return False
                End If

                'Time
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If

                'GreekEnable
                If Not Me.GreekEnable.Equals(.GreekEnable) Then
                    Return False
                End If

                'HebrewEnable
                If Not Me.HebrewEnable.Equals(.HebrewEnable) Then
                    Return False
                End If

                'MarketArea
                If Not Me.MarketArea.Equals(.MarketArea) Then
                    Return False
                End If

                'MarketArea2
                If Not Me.MarketArea2.Equals(.MarketArea2) Then
                    Return False
                End If

                'FaxMarketArea
                If Not Me.FaxMarketArea.Equals(.FaxMarketArea) Then
                    ' FaxMarketArea is compared as text. An object still at its "OT" default is
                    ' unequal to one whose value was set to "".
                    Return False
                End If

                'Fls 
                If Not Me.Fls.Equals(.Fls) Then
                    Return False
                End If

                'Type8K
                If Not Me.Type8K.Equals(.Type8K) Then
                    Return False
                End If

                'Type16K
                If Not Me.Type16K.Equals(.Type16K) Then
                    Return False
                End If

                'VersionList
                If Not Me.VersionList.Equals(.VersionList) Then
                    Return False
                End If

                'DeviceID
                If Not Me.DeviceID.Equals(.DeviceID) Then
                    Return False
                End If

            End With
            ' Reached only when all nineteen checks above have passed.
            Return True
        End Function

    End Class
End Namespace
