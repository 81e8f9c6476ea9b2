' Holds a device's general identity and settings as strings, plus nested contact, time and version
' objects, for XML serialization and for comparison between instances. The constructor gives every
' field either an empty string or a new nested object. Copy and Equals both depend on that,
' because they call methods on each field of this instance without checking for Nothing. Copy
' builds a new instance and replaces each value, copying nested objects through their own Copy.
' Equals walks the same fields in the same order. Public constants name the string values the code
' uses for market area, Fls and fax market area.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo


''' <summary>
''' The XML type is placed in this namespace, so a serialized document and the serializer reading it
''' must agree on it; changing the string changes the namespace the serializer writes and expects.
''' </summary>
<XmlType(Namespace:="DataObjectV422.Device.AdminSetting.DetailInfo")> _
Public Class CDeviceGeneralInfo

  Private myCompany As String
  Private myOem As String
  Private myProductName As String
  Private myProductID As String
  Private mySerialNumber As String
  Private myExternalIfMode As String
  Private myGeneralContact As CGeneralContact
  Private myUserContanct As CUserContanct
  Private myTime As Common.CCommonTime

  Private myGreekEnable As String
  Private myHebrewEnable As String
  Private myMarketArea As String
  Private myFaxMarketArea As String
  Private myFls As String


#Region "定数定義"
  Public Const MarketArea_Japan As String = "Japan"
  Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
  Public Const MarketArea_Europe As String = "Europe"

  Public Const Fls_Fls1 As String = "Fls1"
  Public Const Fls_Fls2 As String = "Fls2"
  Public Const Fls_Fls3 As String = "Fls3"
  Public Const Fls_Fls4 As String = "Fls4"
  Public Const Fls_Fls5 As String = "Fls5"
  Public Const Fls_Fls6 As String = "Fls6"

  ''' <summary>
  ''' Two-letter fax market codes; the constructor picks FaxMarketArea_OT as the default, so this is
  ''' the only string field that does not start empty.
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
#End Region

#Region "Property"
  ''' <summary>
  ''' These two fields sit inside the Property region but follow the same rule as the fields above:
  ''' they are set to an empty string in the constructor and included in Copy and Equals.
  ''' </summary>
  Private myType8K As String
  Private myType16K As String

  Public Property Company() As String
    Get
      Return myCompany
    End Get
    Set(ByVal Value As String)
      myCompany = Value
    End Set
  End Property

  Public Property Oem() As String
    Get
      Return myOem
    End Get
    Set(ByVal Value As String)
      myOem = Value
    End Set
  End Property

  Public Property ProductName() As String
    Get
      Return myProductName
    End Get
    Set(ByVal Value As String)
      myProductName = Value
    End Set
  End Property

  Public Property ProductID() As String
    Get
      Return myProductID
    End Get
    Set(ByVal Value As String)
      myProductID = Value
    End Set
  End Property

  Public Property SerialNumber() As String
    Get
      Return mySerialNumber
    End Get
    Set(ByVal Value As String)
      mySerialNumber = Value
    End Set
  End Property

  Public Property ExternalIfMode() As String
    Get
      Return myExternalIfMode
    End Get
    Set(ByVal Value As String)
      myExternalIfMode = Value
    End Set
  End Property

  Public Property GeneralContact() As CGeneralContact
    Get
      Return myGeneralContact
    End Get
    Set(ByVal Value As CGeneralContact)
      myGeneralContact = Value
    End Set
  End Property

  ''' <summary>
  ''' The element is written and read as UserContact while the property keeps its own spelling.
  ''' Renaming the property leaves the XML unchanged. Removing this attribute would change the
  ''' element name, and the serializer would then ignore UserContact elements in existing documents.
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

  Public Property Time() As Common.CCommonTime
    Get
      Return myTime
    End Get
    Set(ByVal Value As Common.CCommonTime)
      myTime = Value
    End Set
  End Property

  Public Property GreekEnable() As String
    Get
      Return myGreekEnable
    End Get
    Set(ByVal Value As String)
      myGreekEnable = Value
    End Set
  End Property
  Public Property HebrewEnable() As String
    Get
      Return myHebrewEnable
    End Get
    Set(ByVal Value As String)
      myHebrewEnable = Value
    End Set
  End Property

  Public Property MarketArea() As String
    Get
      Return myMarketArea
    End Get
    Set(ByVal Value As String)
      myMarketArea = Value
    End Set
  End Property
  Public Property FaxMarketArea() As String
    Get
      Return myFaxMarketArea
    End Get
    Set(ByVal Value As String)
      myFaxMarketArea = Value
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
  ''' The constructor replaces this with a new collection, and Copy duplicates it through the
  ''' collection's own Copy rather than by assigning the reference.
  ''' </summary>
  Private myVersionList As CVersionCollection
  Public Property VersionList() As CVersionCollection
    Get
      Return myVersionList
    End Get
    Set(ByVal Value As CVersionCollection)
      myVersionList = Value
    End Set
  End Property


  Private myDeviceID As String
  Public Property DeviceID() As String
    Get
      Return myDeviceID
    End Get
    Set(ByVal Value As String)
      myDeviceID = Value
    End Set
  End Property

#End Region


  ''' <summary>
  ''' Every reference field gets a non-Nothing value here; Equals and Copy dereference each one, so
  ''' a field left Nothing would raise NullReferenceException there.
  ''' </summary>
  Public Sub New()
    myCompany = ""
    myOem = ""
    myProductName = ""
    myProductID = ""
    mySerialNumber = ""
    myExternalIfMode = ""
    myGeneralContact = New CGeneralContact
    myUserContanct = New CUserContanct
    myTime = New Common.CCommonTime
    myGreekEnable = ""
    myHebrewEnable = ""
    myMarketArea = ""
    ' The default fax market area is the OT code rather than an empty string. A new instance
    ' compared with one whose FaxMarketArea was set to "" therefore returns False from Equals.
    myFaxMarketArea = FaxMarketArea_OT
    myFls = ""
    myType8K = ""
    myType16K = ""
    myVersionList = New CVersionCollection
    myDeviceID = ""
  End Sub

  ''' <summary>
  ''' Builds a new instance, whose constructor defaults are then overwritten field by field. Strings
  ''' are assigned directly because .NET strings cannot change in place. GeneralContact,
  ''' UserContanct, Time and VersionList go through their own Copy methods. A field added to the
  ''' class must be added here too, or the copy keeps the constructor default.
  ''' </summary>
  Public Function Copy() As CDeviceGeneralInfo
    Dim info As New CDeviceGeneralInfo
    With info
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
      .FaxMarketArea = Me.FaxMarketArea
      .Fls = Me.Fls
      .Type8K = Me.Type8K
      .Type16K = Me.Type16K
      .VersionList = Me.VersionList.Copy
      .DeviceID = Me.DeviceID
    End With
    Copy = info
  End Function

  ''' <summary>
  ''' Fields are tested in declaration order, and the first mismatch ends the chain with False; True
  ''' needs all eighteen to match. String comparisons are ordinal and case-sensitive, so Company
  ''' "abc" against "ABC" gives False. objInfo must not be Nothing, since reading .Company from it
  ''' would throw. Object.Equals(Object) is not overridden, so code holding the value as Object
  ''' still compares references.
  ''' </summary>
  Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
    With objInfo
      If Me.Company.Equals(.Company) = False Then
        Equals = False
      ElseIf Me.Oem.Equals(.Oem) = False Then
        Equals = False
      ElseIf Me.ProductName.Equals(.ProductName) = False Then
        Equals = False
      ElseIf Me.ProductID.Equals(.ProductID) = False Then
        Equals = False
      ElseIf Me.SerialNumber.Equals(.SerialNumber) = False Then
        Equals = False
      ElseIf Me.ExternalIfMode.Equals(.ExternalIfMode) = False Then
        Equals = False
      ElseIf Me.GeneralContact.Equals(.GeneralContact) = False Then
        Equals = False
      ElseIf Me.UserContanct.Equals(.UserContanct) = False Then
        Equals = False
      ElseIf Me.Time.Equals(.Time) = False Then
        Equals = False
      ElseIf Me.GreekEnable.Equals(.GreekEnable) = False Then
        Equals = False
      ElseIf Me.HebrewEnable.Equals(.HebrewEnable) = False Then
        Equals = False
      ElseIf Me.MarketArea.Equals(.MarketArea) = False Then
        Equals = False
      ElseIf Me.FaxMarketArea.Equals(.FaxMarketArea) = False Then
        Equals = False
      ElseIf Me.Fls.Equals(.Fls) = False Then
        Equals = False
      ElseIf Me.Type8K.Equals(.Type8K) = False Then
        Equals = False
      ElseIf Me.Type16K.Equals(.Type16K) = False Then
        Equals = False
      ElseIf Me.VersionList.Equals(.VersionList) = False Then
        Equals = False
      ElseIf Me.DeviceID.Equals(.DeviceID) = False Then
        Equals = False
      Else
        Equals = True
      End If
    End With
  End Function

End Class

End Namespace
