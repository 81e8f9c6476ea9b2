' Holds a device's general information for XML serialization. This includes identity strings such
' as company, product, serial number and device ID, region and language settings, and nested
' contact, time and version-list objects. The constructor gives every string a non-Nothing start
' value and creates each nested object. Copy and Equals depend on that, because both call members
' on every property without a Nothing check. Copy builds a fresh instance and fills it through the
' property setters, asking each nested object for its own Copy. Equals walks the same properties
' in declaration order and stops at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' XmlSerializer writes this type under the given XML namespace rather than the empty default.
    ''' XML written with a different namespace string no longer deserializes into this type, so
    ''' readers and writers must agree on it.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo
        ''' MarketArea
        '''<summary>Japan</summary>
        Public Const MarketArea_Japan As String = "Japan"
        '''<summary>NorthAmerica</summary>
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        '''<summary>Europe</summary>
        Public Const MarketArea_Europe As String = "Europe"

        ''' MarketArea2
        '''<summary>Japan</summary>
        Public Const MarketArea2_Japan As String = "Japan"
        '''<summary>NorthAmerica</summary>
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        '''<summary>Europe</summary>
        Public Const MarketArea2_Europe As String = "Europe"
        '''<summary>Others1</summary>
        Public Const MarketArea2_Others1 As String = "Others1"
        '''<summary>Others2</summary>
        Public Const MarketArea2_Others2 As String = "Others2"
        '''<summary>Others3</summary>
        Public Const MarketArea2_Others3 As String = "Others3"
        '''<summary>Others4</summary>
        Public Const MarketArea2_Others4 As String = "Others4"
        '''<summary>Others5</summary>
        Public Const MarketArea2_Others5 As String = "Others5"

        ''' Fls
        '''<summary>Fls1</summary>
        Public Const Fls_Fls1 As String = "Fls1"
        '''<summary>Fls2</summary>
        Public Const Fls_Fls2 As String = "Fls2"
        '''<summary>Fls3</summary>
        Public Const Fls_Fls3 As String = "Fls3"
        '''<summary>Fls4</summary>
        Public Const Fls_Fls4 As String = "Fls4"
        '''<summary>Fls5</summary>
        Public Const Fls_Fls5 As String = "Fls5"
        '''<summary>Fls6</summary>
        Public Const Fls_Fls6 As String = "Fls6"

        ''' FaxMarketArea
        '''<summary>Japan</summary>
        Public Const FaxMarketArea_JP As String = "JP"
        '''<summary>AU</summary>
        Public Const FaxMarketArea_AU As String = "AU"
        '''<summary>New Zealand</summary>
        Public Const FaxMarketArea_NZ As String = "NZ"
        '''<summary>EU</summary>
        Public Const FaxMarketArea_EU As String = "EU"
        '''<summary>Germany</summary>
        Public Const FaxMarketArea_DE As String = "DE"
        '''<summary>Great Britain</summary>
        Public Const FaxMarketArea_GB As String = "GB"
        '''<summary>France</summary>
        Public Const FaxMarketArea_FR As String = "FR"
        '''<summary>Switzl</summary>
        Public Const FaxMarketArea_CH As String = "CH"
        '''<summary>Netherlands</summary>
        Public Const FaxMarketArea_NL As String = "NL"
        '''<summary>Belgium</summary>
        Public Const FaxMarketArea_BE As String = "BE"
        '''<summary>Brazil</summary>
        Public Const FaxMarketArea_BR As String = "BR"
        '''<summary>Austria</summary>
        Public Const FaxMarketArea_AT As String = "AT"
        '''<summary>Norway</summary>
        Public Const FaxMarketArea_NO As String = "NO"
        '''<summary>Sweden</summary>
        Public Const FaxMarketArea_SE As String = "SE"
        '''<summary>Finland</summary>
        Public Const FaxMarketArea_FI As String = "FI"
        '''<summary>Ireland</summary>
        Public Const FaxMarketArea_IE As String = "IE"
        '''<summary>Denmark</summary>
        Public Const FaxMarketArea_DK As String = "DK"
        '''<summary>Italy</summary>
        Public Const FaxMarketArea_IT As String = "IT"
        '''<summary>Spain</summary>
        Public Const FaxMarketArea_ES As String = "ES"
        '''<summary>Portugal</summary>
        Public Const FaxMarketArea_PT As String = "PT"
        '''<summary>Poland</summary>
        Public Const FaxMarketArea_PL As String = "PL"
        '''<summary>South Africa</summary>
        Public Const FaxMarketArea_ZA As String = "ZA"
        '''<summary>Taiwan</summary>
        Public Const FaxMarketArea_TW As String = "TW"
        '''<summary>Saudi Arabia</summary>
        Public Const FaxMarketArea_SA As String = "SA"
        '''<summary>China</summary>
        Public Const FaxMarketArea_CN As String = "CN"
        '''<summary>Malaysia</summary>
        Public Const FaxMarketArea_MY As String = "MY"
        '''<summary>Signapore</summary>
        Public Const FaxMarketArea_SG As String = "SG"
        '''<summary>Korea</summary>
        Public Const FaxMarketArea_KR As String = "KR"
        '''<summary>USA</summary>
        Public Const FaxMarketArea_US As String = "US"
        '''<summary>Canada</summary>
        Public Const FaxMarketArea_CA As String = "CA"
        '''<summary>Argentina</summary>
        Public Const FaxMarketArea_AR As String = "AR"
        '''<summary>Hong Kong</summary>
        Public Const FaxMarketArea_HK As String = "HK"
        '''<summary>Others</summary>
        Public Const FaxMarketArea_OT As String = "OT"
        '''<summary>Vietnam</summary>
        Public Const FaxMarketArea_VN As String = "VN"
        '''<summary>Philippine</summary>
        Public Const FaxMarketArea_PH As String = "PH"
        '''<summary>Russia</summary>
        Public Const FaxMarketArea_RU As String = "RU"


        ''' <summary>
        ''' These are the backing fields for the public properties. XmlSerializer ignores private
        ''' fields and the public constants above, so only the read/write properties appear in the
        ''' XML.
        ''' </summary>
        Private myCompany As String
        Private myOem As String
        Private myProductName As String
        Private myProductID As String
        Private mySerialNumber As String
        Private myExternalIfMode As String
        ''' <summary>
        ''' The three nested objects are created by the constructor and replaced wholesale by Copy.
        ''' They must stay non-Nothing for Copy and Equals to work, since both call methods on them
        ''' directly.
        ''' </summary>
        Private myGeneralContact As CGeneralContact
        Private myUserContanct As CUserContanct
        Private myTime As CCommonTime
        Private myGreekEnable As String
        Private myHebrewEnable As String
        Private myMarketArea As String
        Private myMarketArea2 As String
        ''' <summary>
        ''' Unlike the other strings, this field starts as the FaxMarketArea_OT code rather than as
        ''' an empty string; the constructor sets it.
        ''' </summary>
        Private myFaxMarketArea As String
        Private myFls As String
        Private myType8K As String
        Private myType16K As String
        ''' <summary>
        ''' This holds the collection object itself; Copy and Equals hand it to CVersionCollection's
        ''' own Copy and Equals.
        ''' </summary>
        Private myVersionList As CVersionCollection
        Private myDeviceID As String

        ''' <summary>
        ''' Like every property in this class, the setter stores the value as given. Nothing checks
        ''' it against the constant lists, so a property such as MarketArea may hold any string,
        ''' including Nothing.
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
        Public Property GeneralContact() As CGeneralContact
            Get
                Return Me.myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                Me.myGeneralContact = value
            End Set
        End Property

        ''' <summary>
        ''' The element name comes from the attribute, so this property is read and written as a
        ''' UserContact element despite its spelling in code. Removing the attribute would switch
        ''' the element name to UserContanct and break XML written with the current name.
        ''' </summary>
        <XmlElement(ElementName:="UserContact")> _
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

        ''' <summary>
        ''' The MarketArea_ constants supply the strings Japan, NorthAmerica and Europe. The
        ''' constructor leaves this property empty, which matches none of them.
        ''' </summary>
        Public Property MarketArea() As String
            Get
                Return Me.myMarketArea
            End Get
            Set(ByVal value As String)
                Me.myMarketArea = value
            End Set
        End Property

        ''' <summary>
        ''' The MarketArea2_ constants reuse the three MarketArea strings and add Others1 through
        ''' Others5. A value such as Japan is therefore spelled identically in both properties.
        ''' </summary>
        Public Property MarketArea2() As String
            Get
                Return Me.myMarketArea2
            End Get
            Set(ByVal value As String)
                Me.myMarketArea2 = value
            End Set
        End Property

        ''' <summary>
        ''' This property holds a two-letter code from the FaxMarketArea_ constants, such as JP or
        ''' US, or OT. These codes differ from the MarketArea strings (JP versus Japan), so the two
        ''' properties cannot be compared directly.
        ''' </summary>
        Public Property FaxMarketArea() As String
            Get
                Return Me.myFaxMarketArea
            End Get
            Set(ByVal value As String)
                Me.myFaxMarketArea = value
            End Set
        End Property

        ''' <summary>
        ''' The Fls_ constants supply Fls1 through Fls6; the constructor leaves this property empty.
        ''' </summary>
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
        Public Property VersionList() As CVersionCollection
            Get
                Return Me.myVersionList
            End Get
            Set(ByVal value As CVersionCollection)
                Me.myVersionList = value
            End Set
        End Property
        Public Property DeviceID() As String
            Get
                Return Me.myDeviceID
            End Get
            Set(ByVal value As String)
                Me.myDeviceID = value
            End Set
        End Property
        ''' <summary>
        ''' Each string field gets a non-Nothing value and each nested object is created. A freshly
        ''' constructed instance can therefore go straight into Copy and Equals, including one built
        ''' by XmlSerializer before it reads elements. Elements absent from the XML keep these
        ''' defaults.
        ''' </summary>
        Public Sub New()
            ''--- パラメータ初期化 ------------------------------
            Me.myCompany = ""
            Me.myOem = ""
            Me.myProductName = ""
            Me.myProductID = ""
            Me.mySerialNumber = ""
            Me.myExternalIfMode = ""
            Me.myGeneralContact = New CGeneralContact
            Me.myUserContanct = New CUserContanct
            Me.myTime = New CCommonTime
            Me.myGreekEnable = ""
            Me.myHebrewEnable = ""
            Me.myMarketArea = ""
            Me.myMarketArea2 = ""
            ' The fax area defaults to OT, from FaxMarketArea_OT, instead of an empty string. A
            ' new instance, or one deserialized without a FaxMarketArea element, therefore reports
            ' OT.
            Me.myFaxMarketArea = FaxMarketArea_OT
            Me.myFls = ""
            Me.myType8K = ""
            Me.myType16K = ""
            Me.myVersionList = New CVersionCollection
            Me.myDeviceID = ""
        End Sub
        ''' <summary>
        ''' The new object's constructor first builds default nested objects, and the With block
        ''' then overwrites every property through its setter. As a result, no constructor default
        ''' survives into the returned instance.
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

                ' Nested objects are not shared by reference; each receives the result of its own
                ' Copy, so how deep the copy goes depends on those classes. For CGeneralContact
                ' the copy is a new object holding the same immutable strings.
                .GeneralContact = Me.GeneralContact.Copy
                .UserContanct = Me.UserContanct.Copy
                .Time = Me.Time.Copy

                .GreekEnable = Me.GreekEnable
                .HebrewEnable = Me.HebrewEnable
                .MarketArea = Me.MarketArea
                .MarketArea2 = Me.MarketArea2
                ' The fax code is copied as stored, so a source left at the default OT yields a
                ' copy that also reports OT.
                .FaxMarketArea = Me.FaxMarketArea
                .Fls = Me.Fls
                .Type8K = Me.Type8K
                .Type16K = Me.Type16K
                ' The version list is copied through CVersionCollection.Copy rather than assigned,
                ' like the other nested objects.
                .VersionList = Me.VersionList.Copy

                .DeviceID = Me.DeviceID
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Compares this instance with objInfo property by property, in declaration order,
        ''' returning False at the first difference and True only if all nineteen checks pass.
        ''' Strings use String.Equals, an ordinal, case-sensitive comparison, so Japan and japan
        ''' differ. Because this takes a CDeviceGeneralInfo rather than overriding
        ''' Object.Equals(Object), code that calls Object.Equals, such as through an Object-typed
        ''' reference, does not reach it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' If objInfo is Nothing, the first member access through this With block throws
            ' NullReferenceException; there is no early False for Nothing.
            With objInfo
                ' 全てのプロパティが等しいかチェック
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

                ' Nested objects are compared through their own Equals. For GeneralContact this
                ' resolves to CGeneralContact.Equals, which compares its ten strings.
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

                ' The comparison is on the stored code, so an instance left at the default OT
                ' differs from one whose FaxMarketArea was set to an empty string.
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

                ' The version lists are compared by CVersionCollection's Equals, so what counts as
                ' equal lists is decided there.
                If Not Me.VersionList.Equals(.VersionList) Then
                    Return False
                End If

                If Not Me.DeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With
            ' This is reached only when every property matched. Two freshly constructed instances
            ' end here only if the nested objects' Equals also report their defaults as equal.
            Return True
        End Function
    End Class
End Namespace
