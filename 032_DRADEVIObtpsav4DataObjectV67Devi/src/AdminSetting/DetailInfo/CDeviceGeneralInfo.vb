' Holds a device's general identity and regional settings as strings, plus nested contact, time
' and version objects, for XML serialization. The public constants give string values for
' MarketArea, MarketArea2, Fls, FaxMarketArea and ExternalIfMode. The setters store whatever
' string they receive without checking it against those constants. Copy builds a new instance by
' assigning each string and calling Copy on each nested object. Equals walks the same members in
' the same order and returns False at the first difference. Every string field starts as an empty
' string, and every nested object starts as a new instance.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' XmlSerializer writes the namespace given to XmlType for this type, so changing it alters the
    ''' serialized format that other code reads.
    ''' </summary>
    <System.Xml.Serialization.XmlType(NameSpace:="DataObjectV67.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' MarketArea and MarketArea2 share the values Japan, NorthAmerica and Europe, and
        ''' MarketArea2 adds Others1 to Others5. Equals compares case-sensitively, so a stored value
        ''' must match these spellings exactly to equal one built from the constants.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        Public Const MarketArea2_Japan As String = "Japan"
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea2_Europe As String = "Europe"
        Public Const MarketArea2_Others1 As String = "Others1"
        Public Const MarketArea2_Others2 As String = "Others2"
        Public Const MarketArea2_Others3 As String = "Others3"
        Public Const MarketArea2_Others4 As String = "Others4"
        Public Const MarketArea2_Others5 As String = "Others5"

        ''' <summary>
        ''' Values for the Fls property. The property is a plain string, so nothing here limits it
        ''' to Fls1 through Fls6.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>
        ''' Two-letter values for FaxMarketArea. Like the other constant groups, this class's own
        ''' code never references them, so callers decide when to use them.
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

        ''' <summary>
        ''' The only named value for ExternalIfMode. Its string is Mode1 while the constant name
        ''' says MODE1, and only the string value matters when Equals compares properties.
        ''' </summary>
        Public Const ExternalIfMode_MODE1 As String = "Mode1"


        ''' <summary>
        ''' Strings start empty rather than Nothing, so Copy and Equals can call methods on them for
        ''' a fresh object. A setter given Nothing makes Equals throw when this object is the left
        ''' side.
        ''' </summary>
        Private myCompany As String = ""
        Private myOem As String = ""
        Private myProductName As String = ""
        Private myProductID As String = ""
        Private mySerialNumber As String = ""
        Private myExternalIfMode As String = ""
        ''' <summary>
        ''' Nested objects are created up front because Copy and Equals dereference them without a
        ''' Nothing check.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact
        Private myUserContanct As New CUserContanct
        Private myTime As New Common.CCommonTime
        Private myGreekEnable As String = ""
        Private myHebrewEnable As String = ""
        Private myMarketArea As String = ""
        Private myMarketArea2 As String = ""
        Private myFaxMarketArea As String = ""
        Private myFls As String = ""
        Private myType8K As String = ""
        Private myType16K As String = ""
        Private myVersionList As New CVersionCollection
        Private myDeviceID As String = ""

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

        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal value As String)
                myExternalIfMode = value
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
        ''' XmlElement fixes the XML element name as UserContact, which differs from the property's
        ''' spelling UserContanct. Renaming the property leaves the XML unchanged, while changing
        ''' ElementName changes the serialized data.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                Return myUserContanct
            End Get
            Set(ByVal value As CUserContanct)
                myUserContanct = value
            End Set
        End Property


        Public Property Time() As Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                myTime = value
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

        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal value As String)
                myMarketArea = value
            End Set
        End Property

        Public Property MarketArea2() As String
            Get
                Return myMarketArea2
            End Get
            Set(ByVal value As String)
                myMarketArea2 = value
            End Set
        End Property

        Public Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal value As String)
                myFaxMarketArea = value
            End Set
        End Property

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


        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal value As CVersionCollection)
                myVersionList = value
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
        ''' Builds a new object member by member. Strings are assigned as references, which keeps
        ''' the two objects independent because .NET strings are immutable. Each nested object is
        ''' replaced by whatever its own Copy returns.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            Dim objInfo As New CDeviceGeneralInfo
            With objInfo
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
                ' If GeneralContact, UserContanct, Time or VersionList has been set to Nothing,
                ' its Copy call throws NullReferenceException before the new object is returned.
                .GeneralContact = Me.GeneralContact.Copy()
                .UserContanct = Me.UserContanct.Copy()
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
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares against objInfo in field declaration order and returns False at the first
        ''' mismatch. If objInfo is Nothing, a NullReferenceException is thrown as soon as the first
        ''' member is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean

            With objInfo
                ' String.Equals is ordinal and case-sensitive, so Company Abc against abc returns
                ' False here. The call throws when this side is Nothing, and returns False when
                ' only the other side is Nothing.
                If Not Company.Equals(.Company) Then
                    Return False
                End If
                If Not Oem.Equals(.Oem) Then
                    Return False
                End If
                If Not ProductName.Equals(.ProductName) Then
                    Return False
                End If
                If Not ProductID.Equals(.ProductID) Then
                    Return False
                End If
                If Not SerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If
                If Not ExternalIfMode.Equals(.ExternalIfMode) Then
                    Return False
                End If
                ' Nested members are compared through their own Equals overloads, so those classes
                ' decide what counts as equal for contacts, time and versions.
                If Not GeneralContact.Equals(.GeneralContact) Then
                    Return False
                End If
                If Not UserContanct.Equals(.UserContanct) Then
                    Return False
                End If
                If Not Time.Equals(.Time) Then
                    Return False
                End If
                If Not GreekEnable.Equals(.GreekEnable) Then
                    Return False
                End If
                If Not HebrewEnable.Equals(.HebrewEnable) Then
                    Return False
                End If
                If Not MarketArea.Equals(.MarketArea) Then
                    Return False
                End If
                If Not MarketArea2.Equals(.MarketArea2) Then
                    Return False
                End If
                If Not FaxMarketArea.Equals(.FaxMarketArea) Then
                    Return False
                End If
                If Not Fls.Equals(.Fls) Then
                    Return False
                End If
                If Not Type8K.Equals(.Type8K) Then
                    Return False
                End If
                If Not Type16K.Equals(.Type16K) Then
                    Return False
                End If
                If Not VersionList.Equals(.VersionList) Then
                    Return False
                End If
                ' DeviceID is checked last, so two objects that differ only in DeviceID pass every
                ' earlier check before returning False here.
                If Not DeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With
            ' Reached only when all nineteen members matched.
            Return True
        End Function

    End Class

End Namespace
