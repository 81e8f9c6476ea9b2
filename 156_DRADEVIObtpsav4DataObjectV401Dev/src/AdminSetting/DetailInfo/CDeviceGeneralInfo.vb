Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Class Device GeneralInfo data
    ''' </summary>
    ''' <remarks>Treated as data class</remarks>
    <XmlType(Namespace:="DataObjectV401.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

#Region "Constant Value"
        ''' <summary>
        ''' XmlSerializer creates this class through its parameterless constructor and then sets
        ''' only the properties present in the XML. Each field initializer below is therefore the
        ''' value a missing element leaves behind. None of the constants is enforced: every string
        ''' setter accepts any text, and Equals compares case-sensitively, so "japan" does not match
        ''' MarketArea_Japan.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        ''SA@000015 2007/02/02 ADD START
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"
        ''SA@000015 2007/02/02 ADD END

        ''SA@000025 ADD START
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
        ''SA@000025 ADD END
#End Region

#Region "Member variable"
        ''' <summary>D Company</summary>
        Private myCompany As String = ""
        ''' <summary>D Oem</summary>
        Private myOem As String = ""
        ''' <summary>D Product Name</summary>
        Private myProductName As String = ""
        ''' <summary>D Product ID</summary>
        Private myProductID As String = ""
        ''' <summary>D Serial Number</summary>
        Private mySerialNumber As String = ""
        ''' <summary>D External Interface Mode</summary>
        Private myExternalIfMode As String = ""
        ''' <summary>D General Contact</summary>
        Private myGeneralContact As New CGeneralContact
        ''' <summary>D User Contact</summary>
        Private myUserContanct As New CUserContanct
        ''' <summary>D Time</summary>
        Private myTime As New CCommonTime
        ''' <summary>D Greek Enable</summary>
        Private myGreekEnable As String = ""
        ''' <summary>D Hebrew Enable</summary>
        Private myHebrewEnable As String = ""
        ''' <summary>D Market Area</summary>
        Private myMarketArea As String = ""

        ''' <summary>
        ''' Unlike the other string fields, which start as "", the fax market area starts as
        ''' FaxMarketArea_OT. A new object, or one read from XML without a FaxMarketArea element,
        ''' reports "OT" rather than "".
        ''' </summary>
        Private myFaxMarketArea As String = FaxMarketArea_OT

        ''SA@000015 2007/02/02 ADD START
        ''' <summary>D Fls</summary>
        Private myFls As String = ""
        ''SA@000015 2007/02/02 ADD END

        ''' <summary>S8KOPTION Type8K</summary>
        Private myType8K As String = ""
        ''' <summary>S16KOPTION Type16K</summary>
        Private myType16K As String = ""
        ''' <summary>D Version List collection</summary>
        Private myVersionList As New CVersionCollection
        ''' <summary>D Device ID</summary>
        Private myDeviceID As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' R Company
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal Value As String)
                ' Keep every string here non-Nothing. Equals calls .Equals on this object's own
                ' values, and that throws NullReferenceException when one is Nothing.
                myCompany = Value
            End Set
        End Property

        ''' <summary>
        ''' R Oem
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal Value As String)
                myOem = Value
            End Set
        End Property

        ''' <summary>
        ''' R Product Name
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal Value As String)
                myProductName = Value
            End Set
        End Property

        ''' <summary>
        ''' R Product ID
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property

        ''' <summary>
        ''' R Serial Number
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' R External Interface Mode
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal Value As String)
                myExternalIfMode = Value
            End Set
        End Property

        ''' <summary>
        ''' R General Contact
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal Value As CGeneralContact)
                ' The reference is stored as given. Copy and Equals call members on it, so it must
                ' not be set to Nothing; the same holds for UserContanct, Time and VersionList.
                myGeneralContact = Value
            End Set
        End Property


        ''' <summary>
        ''' R User Contact
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                ' The attribute fixes the XML element name as UserContact, independent of the
                ' property's spelling. Renaming the property leaves the XML unchanged, while
                ' editing ElementName changes what is read and written.
                Return myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
        End Property

        ''' <summary>
        ''' R Time
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' R Greek Enable
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal Value As String)
                myGreekEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' R Hebrew Enable
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' R Market Area
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
        End Property

        ''' <summary>
        ''' R FaxMarketArea
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal Value As String)
                myFaxMarketArea = Value
            End Set
        End Property
        ''SA@000015 2007/02/02 ADD START
        ''' <summary>
        ''' R Fls
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal Value As String)
                myFls = Value
            End Set
        End Property
        ''SA@000015 2007/02/02 ADD END

        ''' <summary>
        ''' R Type8K
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal Value As String)
                myType8K = Value
            End Set
        End Property

        ''' <summary>
        ''' R Type16K
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal Value As String)
                myType16K = Value
            End Set
        End Property

        ''' <summary>
        ''' R VersionList
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                myVersionList = Value
            End Set
        End Property

        ''' <summary>
        ''' R DeviceID
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property DeviceID() As String
            Get
                Return myDeviceID
            End Get
            Set(ByVal Value As String)
                myDeviceID = Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Copy Method (deep copy)
        ''' </summary>
        ''' <returns>Copy object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceGeneralInfo
            ' Strings are immutable, so assigning them is enough. The object-typed members are
            ' passed through their own Copy methods instead of being assigned directly. A field
            ' added to the class must be added both here and in Equals, or copies and comparisons
            ' will ignore it.
            Dim objWork As New CDeviceGeneralInfo
            With objWork
                .Company = Company
                .Oem = Oem
                .ProductName = ProductName
                .ProductID = ProductID
                .SerialNumber = SerialNumber
                .ExternalIfMode = ExternalIfMode
                ' CGeneralContact.Copy and CUserContanct.Copy build new instances, so editing the
                ' copy's contacts leaves this object's contacts untouched.
                .GeneralContact = GeneralContact.Copy
                .UserContanct = UserContanct.Copy
                .Time = Time.Copy
                .GreekEnable = GreekEnable
                .HebrewEnable = HebrewEnable
                .MarketArea = MarketArea
                .FaxMarketArea = FaxMarketArea
                .Fls = Fls  ''SA@000015 2007/02/02 ADD
                .Type8K = Type8K
                .Type16K = Type16K
                .VersionList = VersionList.Copy
                .DeviceID = DeviceID
            End With
            Copy = objWork
        End Function


        ''' <summary>
        ''' Determine whether this object and the specified object are equivalent.
        ''' </summary>
        ''' <param name="objInfo">Target object to compare against.</param>
        ''' <returns><para>True is returned if values of the properties are equal. overwise False is returned.</para></returns>
        ''' <remarks>If object itself are equivalent, use ReferenceEquals method.</remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' This overloads Object.Equals rather than overriding it, so calls made through an
            ' Object reference still compare references and never reach this method. objInfo must
            ' not be Nothing, or the first access to .Company throws. Members are compared in
            ' declaration order, and the first difference returns False. String comparison is
            ' ordinal and case-sensitive.
            With objInfo
                If (Not Company.Equals(.Company)) Then
                    Return False
                ElseIf (Not Oem.Equals(.Oem)) Then
                    Return False
                ElseIf (Not ProductName.Equals(.ProductName)) Then
                    Return False
                ElseIf (Not ProductID.Equals(.ProductID)) Then
                    Return False
                ElseIf (Not SerialNumber.Equals(.SerialNumber)) Then
                    Return False
                ElseIf (Not ExternalIfMode.Equals(.ExternalIfMode)) Then
                    Return False
                ElseIf (Not GeneralContact.Equals(.GeneralContact)) Then
                    Return False
                ElseIf (Not UserContanct.Equals(.UserContanct)) Then
                    Return False
                ElseIf (Not Time.Equals(.Time)) Then
                    Return False
                ElseIf (Not GreekEnable.Equals(.GreekEnable)) Then
                    Return False
                ElseIf (Not HebrewEnable.Equals(.HebrewEnable)) Then
                    Return False
                ElseIf (Not MarketArea.Equals(.MarketArea)) Then
                    Return False
                ElseIf (Not FaxMarketArea.Equals(.FaxMarketArea)) Then
                    Return False
                ElseIf (Not Fls.Equals(.Fls)) Then          ''SA@000015 2007/02/02 ADD
                    Return False
                ElseIf (Not Type8K.Equals(.Type8K)) Then
                    Return False
                ElseIf (Not Type16K.Equals(.Type16K)) Then
                    Return False
                ElseIf (Not VersionList.Equals(.VersionList)) Then
                    Return False
                ElseIf (Not DeviceID.Equals(.DeviceID)) Then
                    Return False
                End If
            End With
            ' Reached only when all eighteen members compared equal.
            Return True
        End Function

#End Region


    End Class
End Namespace
