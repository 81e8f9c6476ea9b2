' Holds a device's contact and link details as ten strings that serialize to XML under the type
' name GeneralContact. The constructor sets each string to empty. Equals relies on that because it
' calls String.Equals on this instance's values without checking for Nothing. Copy rebuilds a new
' instance value by value, and Equals compares the same ten values in the same order.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo


''' <summary>
''' The serialized type name drops the leading C of the class name; renaming the class leaves the
''' XML type unchanged, while changing this string changes what the serializer writes and expects.
''' </summary>
<XmlType(TypeName:="GeneralContact")> _
Public Class CGeneralContact

#Region "Property"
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

#End Region

  ''' <summary>
  ''' All ten strings start empty rather than Nothing, so a new instance can be copied and compared
  ''' at once, and two new instances are equal.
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
  ''' Assigning the strings is enough because .NET strings cannot be changed in place. The result is
  ''' a separate CGeneralContact, so setting a property on one object afterwards does not change the
  ''' other.
  ''' </summary>
  Public Function Copy() As CGeneralContact
    Dim info As New CGeneralContact
    With info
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
    Copy = info
  End Function

  ''' <summary>
  ''' Stops at the first differing value and returns False; True comes only when all ten match by
  ''' ordinal, case-sensitive comparison, so "Tokyo" and "tokyo" differ. objInfo must not be
  ''' Nothing, since reading its SiteName would throw. Object.Equals(Object) is not overridden, so
  ''' code treating the value as Object still compares references.
  ''' </summary>
  Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
    With objInfo
      If Me.SiteName.Equals(.SiteName) = False Then
        Equals = False
      ElseIf Me.Info.Equals(.Info) = False Then
        Equals = False
      ElseIf Me.ProductHelpUrl.Equals(.ProductHelpUrl) = False Then
        Equals = False
      ElseIf Me.CorpUrl.Equals(.CorpUrl) = False Then
        Equals = False
      ElseIf Me.SupplyInfo.Equals(.SupplyInfo) = False Then
        Equals = False
      ElseIf Me.PhoneNumber.Equals(.PhoneNumber) = False Then
        Equals = False
      ElseIf Me.EmailAddress.Equals(.EmailAddress) = False Then
        Equals = False
      ElseIf Me.UtilityLink.Equals(.UtilityLink) = False Then
        Equals = False
      ElseIf Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) = False Then
        Equals = False
      ElseIf Me.DriverUrl.Equals(.DriverUrl) = False Then
        Equals = False
      Else
        Equals = True
      End If
    End With
  End Function

End Class

End Namespace
