Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' This class is used to store the general information of a device.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo
        ''' <summary>
        ''' Known values for MarketArea. The MarketArea setter does not check against them, so any
        ''' string, including the empty default, is stored and serialized.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        ''' <summary>
        ''' Known values for Fls. The Fls setter accepts any string, so code that reads Fls must
        ''' handle values outside this list.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>
        ''' Every string starts empty and every nested object starts as a new instance, so Copy and
        ''' Equals work on a freshly built object. A nested object set to Nothing makes Copy throw.
        ''' Any member set to Nothing makes Equals throw NullReferenceException when this object is
        ''' the one called.
        ''' </summary>
        Private myCompany As String = ""
        Private myOem As String = ""
        Private myProductName As String = ""
        Private myProductID As String = ""
        Private mySerialNumber As String = ""
        Private myExternalIfMode As String = ""
        Private myGeneralContact As New CGeneralContact
        Private myUserContanct As New CUserContanct
        Private myTime As New CCommonTime
        Private myGreekEnable As String = ""
        Private myHebrewEnable As String = ""
        Private myMarketArea As String = ""
        Private myFls As String = ""
        Private myType8K As String = ""
        Private myType16K As String = ""
        Private myVersionList As New CVersionCollection

        ''' <summary>
        ''' Gets or sets the company name of a device.
        ''' </summary>
        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal Value As String)
                myCompany = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the OEM setting of a device.
        ''' </summary>
        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal Value As String)
                myOem = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the product name of a device.
        ''' </summary>
        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal Value As String)
                myProductName = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the product ID of a device.
        ''' </summary>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the serial number of a device.
        ''' </summary>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the externall Interface Mode of a device.
        ''' </summary>
        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal Value As String)
                myExternalIfMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the general contacts of a device.
        ''' </summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal Value As CGeneralContact)
                myGeneralContact = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the user contact of a device.
        ''' </summary>
        Public Property UserContanct() As CUserContanct
            Get
                ' XmlSerializer names the XML element after the property, here UserContanct as
                ' spelled. Renaming it changes the XML, and older documents would leave this
                ' property at its new default on read.
                Return myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the Time of a device.
        ''' </summary>
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set GreekEnable setting of a device.
        ''' </summary>
        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal Value As String)
                myGreekEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' Get or set HebrewEnable setting of a device.
        ''' </summary>
        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes public read/write properties like this one as elements named after
        ''' the property. Renaming any of them changes the XML format.
        ''' </summary>
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
        End Property

        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal Value As String)
                myFls = Value
            End Set
        End Property

        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal Value As String)
                myType8K = Value
            End Set
        End Property

        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal Value As String)
                myType16K = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy copies each CVersion, and Equals compares entries by position. The same versions in
        ''' another order therefore count as different.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                myVersionList = Value
            End Set
        End Property

        ''' <summary>
        ''' Make a deep copy of this object 
        ''' </summary>
        ''' <returns>new cloned object</returns>
        Public Function Copy() As CDeviceGeneralInfo
            ' Strings are immutable, so assigning them shares nothing that can change. The nested
            ' contact, time and version objects are rebuilt through their own Copy methods rather
            ' than sharing references with this object.
            Dim objInfo As New CDeviceGeneralInfo
            With objInfo
                .Company = Company
                .Oem = Oem
                .ProductName = ProductName
                .ProductID = ProductID
                .SerialNumber = SerialNumber
                .ExternalIfMode = ExternalIfMode
                .GeneralContact = GeneralContact.Copy()
                .UserContanct = UserContanct.Copy()
                .Time = Time.Copy()
                .GreekEnable = GreekEnable
                .HebrewEnable = HebrewEnable
                .MarketArea = MarketArea
                .Fls = Fls
                .Type8K = Type8K
                .Type16K = Type16K
                .VersionList = VersionList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloaded equal function.  Two objects will be equal when they have same values
        ''' </summary>
        ''' <param name="objInfo">the object will be compared with the current object.</param>
        ''' <returns><em>true</em> when they are same values, otherwise <em>false</em></returns>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' objInfo must not be Nothing, because With reads its members directly and throws
            ' NullReferenceException. Strings are compared ordinally and case-sensitively, so
            ' "Japan" and "japan" differ. This overloads Object.Equals rather than overriding it,
            ' so comparisons made through an Object reference still use reference equality.
            With objInfo
                If Not Company.Equals(.Company) Then Return False
                If Not Oem.Equals(.Oem) Then Return False
                If Not ProductName.Equals(.ProductName) Then Return False
                If Not ProductID.Equals(.ProductID) Then Return False
                If Not SerialNumber.Equals(.SerialNumber) Then Return False
                If Not ExternalIfMode.Equals(.ExternalIfMode) Then Return False
                If Not GeneralContact.Equals(.GeneralContact) Then Return False
                If Not UserContanct.Equals(.UserContanct) Then Return False
                If Not Time.Equals(.Time) Then Return False
                If Not GreekEnable.Equals(.GreekEnable) Then Return False
                If Not HebrewEnable.Equals(.HebrewEnable) Then Return False
                If Not MarketArea.Equals(.MarketArea) Then Return False
                If Not Fls.Equals(.Fls) Then Return False
                If Not Type8K.Equals(.Type8K) Then Return False
                If Not Type16K.Equals(.Type16K) Then Return False
                If Not VersionList.Equals(.VersionList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
