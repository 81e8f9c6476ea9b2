' Holds one device's general identity and regional settings, as strings plus nested contact, time
' and version objects, in a shape ready for XML serialization. String fields start as empty
' strings and object fields as new instances, so a fresh instance can be copied or compared
' without Nothing checks. Copy assigns the strings directly and passes each nested object through
' its own Copy. Equals walks the same members in the same order and returns False at the first
' mismatch. The public constants name values for the market, fax market, Fls and external
' interface properties, but no setter checks values against them.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common

Namespace AdminSetting.DetailInfo

''' <summary>
''' Gives the XML type the DetailInfo namespace shared with the other classes in this folder.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' MarketArea and MarketArea2 share the values Japan, NorthAmerica and Europe, and
        ''' MarketArea2 adds Others1 to Others5. Both properties are plain strings, so these
        ''' constants are only conventions for callers.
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
        ''' Named values for the Fls property; as with the market areas, nothing here limits Fls to
        ''' them.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>
        ''' Two-letter codes for FaxMarketArea. The property stores whatever string it is given, and
        ''' Equals compares ordinally, so a lowercase code would not equal its constant.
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
        ''' The only named value for ExternalIfMode. Its casing, Mode1, matters because the string
        ''' comparisons in Equals are case-sensitive.
        ''' </summary>
        Public Const ExternalIfMode_MODE1 As String = "Mode1"

        ''' <summary>
        ''' Every string field starts as an empty string rather than Nothing. Copy and Equals rely
        ''' on this, since they call members on each value without checking.
        ''' </summary>
        Private myCompany As String = ""
        Private myOem As String = ""
        Private myProductName As String = ""
        Private myProductID As String = ""
        Private mySerialNumber As String = ""
        Private myExternalIfMode As String = ""
        ''' <summary>
        ''' Nested objects are created eagerly, so Copy and Equals can call their Copy and Equals
        ''' even on a fresh instance.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact
        Private myUserContanct As New CUserContanct
        Private myTime As New CCommonTime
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


        ''' <summary>
        ''' Setters store the value as given, with no validation. If Nothing is assigned here,
        ''' Equals later throws when it calls Company.Equals.
        ''' </summary>
        Public Property Company() As String
            Get
                Return Me.myCompany
            End Get
            Set(ByVal value As String)

                Me.myCompany = value
            End Set
        End Property


        Public Property Oem() As String
            Get
                Return Me.myOem
            End Get
            Set(ByVal value As String)

                Me.myOem = value
            End Set
        End Property

        Public Property ProductName() As String
            Get
                Return Me.myProductName
            End Get
            Set(ByVal value As String)

                Me.myProductName = value
            End Set
        End Property

        Public Property ProductID() As String
            Get
                Return Me.myProductID
            End Get
            Set(ByVal value As String)

                Me.myProductID = value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal value As String)

                Me.mySerialNumber = value
            End Set
        End Property

        Public Property ExternalIfMode() As String
            Get
                Return Me.myExternalIfMode
            End Get
            Set(ByVal value As String)

                Me.myExternalIfMode = value
            End Set
        End Property

        ''' <summary>
        ''' The setters for GeneralContact, UserContanct, Time and VersionList store the reference
        ''' they are given. The instance and the caller then share that object, whereas Copy hands
        ''' out separately copied nested objects.
        ''' </summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return Me.myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)

                Me.myGeneralContact = value
            End Set
        End Property

        ''' <summary>
        ''' The XmlElement attribute makes the serializer read and write this property under the
        ''' element name UserContact, while code keeps the property name UserContanct.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                Return Me.myUserContanct
            End Get
            Set(ByVal value As CUserContanct)

                Me.myUserContanct = value
            End Set
        End Property

        Public Property Time() As CCommonTime
            Get
                Return Me.myTime
            End Get
            Set(ByVal value As CCommonTime)

                Me.myTime = value
            End Set
        End Property

        Public Property GreekEnable() As String
            Get
                Return Me.myGreekEnable
            End Get
            Set(ByVal value As String)

                Me.myGreekEnable = value
            End Set
        End Property

        Public Property HebrewEnable() As String
            Get
                Return Me.myHebrewEnable
            End Get
            Set(ByVal value As String)

                Me.myHebrewEnable = value
            End Set
        End Property

        Public Property MarketArea() As String
            Get
                Return Me.myMarketArea
            End Get
            Set(ByVal value As String)

                Me.myMarketArea = value
            End Set
        End Property

        Public Property MarketArea2() As String
            Get
                Return Me.myMarketArea2
            End Get
            Set(ByVal value As String)

                Me.myMarketArea2 = value
            End Set
        End Property

        Public Property FaxMarketArea() As String
            Get
                Return Me.myFaxMarketArea
            End Get
            Set(ByVal value As String)

                Me.myFaxMarketArea = value
            End Set
        End Property

        Public Property Fls() As String
            Get
                Return Me.myFls
            End Get
            Set(ByVal value As String)

                Me.myFls = value
            End Set
        End Property

        Public Property Type8K() As String
            Get
                Return Me.myType8K
            End Get
            Set(ByVal value As String)

                Me.myType8K = value
            End Set
        End Property

        Public Property Type16K() As String
            Get
                Return Me.myType16K
            End Get
            Set(ByVal value As String)

                Me.myType16K = value
            End Set
        End Property

        ''' <summary>
        ''' VersionList is compared through the collection's own Equals, so CVersionCollection
        ''' decides what counts as an equal version list.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return Me.myVersionList
            End Get
            Set(ByVal value As CVersionCollection)

                Me.myVersionList = value
            End Set
        End Property


        ''' <summary>
        ''' DeviceID is the last member copied and compared. Any new field must be added to the
        ''' field list, Copy and Equals together, or copies and comparisons will ignore it.
        ''' </summary>
        Public Property DeviceID() As String
            Get
                Return Me.myDeviceID
            End Get
            Set(ByVal value As String)

                Me.myDeviceID = value
            End Set
        End Property


        ''' <summary>
        ''' Does nothing beyond the field initializers. A public parameterless constructor is what
        ''' XmlSerializer needs to create the object while reading XML.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Builds the copy through the public setters. Strings are immutable, so assigning them is
        ''' enough. The four nested objects go through their own Copy instead of sharing the
        ''' references held here.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo

            Dim objCopyInstance As New CDeviceGeneralInfo
            With objCopyInstance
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
            Return objCopyInstance
        End Function


        ''' <summary>
        ''' Overloads Object.Equals with a typed parameter, so callers passing an Object-typed
        ''' argument still get reference equality from the base method. Each string is compared with
        ''' String.Equals, which is ordinal and case-sensitive, so Japan and japan differ, and an
        ''' empty string equals only another empty string.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' objInfo must not be Nothing, because the first member access inside this block would
            ' throw.
            With objInfo
                ' Checks run in declaration order and return at the first difference, so once any
                ' earlier member differs, the later nested Equals calls are skipped.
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
                If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then
                    Return False
                End If
                ' Nested objects are compared by their own Equals, so whether GeneralContact,
                ' UserContanct and Time match depends on those classes.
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
            ' Reached only when all nineteen members matched.
            Return True
        End Function
    End Class

End Namespace
