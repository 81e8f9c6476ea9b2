' Holds wireless interface settings: nine strings (enable, type, SSID, channel, mode, data rate,
' authentication type, MAC address, timeout) plus a nested CWep. The constructor sets every string
' to empty text and creates a new CWep, which in turn creates an empty key list, so a fresh
' instance can be copied and compared at once. Copy and Equals run down the same fields and then
' hand the WEP part to CWep. CWep hands its keys to CKeyList and each CKey, giving a full-depth
' copy and comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

  ''' <summary>
  ''' Wireless
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.InterfaceSetting")> _
  Public Class CWireless
    '''<summary>Enable</summary>
    Private myEnable As String
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal value As String)
        myEnable = value
      End Set
    End Property

    '''<summary>Type</summary>
    Private myType As String
    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal value As String)
        myType = value
      End Set
    End Property

    '''<summary>SSID</summary>
    Private mySsid As String
    Public Property Ssid() As String
      Get
        Return mySsid
      End Get
      Set(ByVal value As String)
        mySsid = value
      End Set
    End Property

    '''<summary>Channel</summary>
    Private myChannel As String
    Public Property Channel() As String
      Get
        Return myChannel
      End Get
      Set(ByVal value As String)
        myChannel = value
      End Set
    End Property

    '''<summary>Mode</summary>
    Private myMode As String
    Public Property Mode() As String
      Get
        Return myMode
      End Get
      Set(ByVal value As String)
        myMode = value
      End Set
    End Property

    '''<summary>Data Rate</summary>
    Private myDataRate As String
    Public Property DataRate() As String
      Get
        Return myDataRate
      End Get
      Set(ByVal value As String)
        myDataRate = value
      End Set
    End Property

    '''<summary>Authentication Type</summary>
    Private myAuthenticationType As String
    Public Property AuthenticationType() As String
      Get
        Return myAuthenticationType
      End Get
      Set(ByVal value As String)
        myAuthenticationType = value
      End Set
    End Property

    '''<summary>MAC Address</summary>
    Private myMacAddress As String
    Public Property MacAddress() As String
      Get
        Return myMacAddress
      End Get
      Set(ByVal value As String)
        myMacAddress = value
      End Set
    End Property

    '''<summary>Timeout</summary>
    Private myTimeOut As String
    Public Property TimeOut() As String
      Get
        Return myTimeOut
      End Get
      Set(ByVal value As String)
        myTimeOut = value
      End Set
    End Property

    '''<summary>WEP</summary>
    Private myWep As CWep
    Public Property Wep() As CWep
      Get
        Return myWep
      End Get
      Set(ByVal value As CWep)
        myWep = value
      End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      myEnable = ""
      myType = ""
      mySsid = ""
      myChannel = ""
      myMode = ""
      myDataRate = ""
      myAuthenticationType = ""
      myMacAddress = ""
      myTimeOut = ""
      ' Without this nested instance, Copy and Equals would fail at their final Wep step.
      myWep = New CWep
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CWireless
      ' String fields are shared because strings are immutable; only Wep needs its own Copy call.
      Dim objCopy As New CWireless
      With objCopy
        .Enable = Me.Enable
        .Type = Me.Type
        .Ssid = Me.Ssid
        .Channel = Me.Channel
        .Mode = Me.Mode
        .DataRate = Me.DataRate
        .AuthenticationType = Me.AuthenticationType
        .MacAddress = Me.MacAddress
        .TimeOut = Me.TimeOut
        ' Wep.Copy also copies the key list, so editing a key in the copy, e.g. changing its
        ' StringInfo, leaves this instance's key unchanged.
        .Wep = Me.Wep.Copy
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean
      ' The nine strings are checked first with ordinal, case-sensitive String.Equals, so an SSID
      ' of "Office" against "office" returns False before Wep is reached; a Nothing objInfo throws
      ' NullReferenceException.
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.Type.Equals(.Type) = False Then Return False
        If Me.Ssid.Equals(.Ssid) = False Then Return False
        If Me.Channel.Equals(.Channel) = False Then Return False
        If Me.Mode.Equals(.Mode) = False Then Return False
        If Me.DataRate.Equals(.DataRate) = False Then Return False
        If Me.AuthenticationType.Equals(.AuthenticationType) = False Then Return False
        If Me.MacAddress.Equals(.MacAddress) = False Then Return False
        If Me.TimeOut.Equals(.TimeOut) = False Then Return False
        ' Two wireless settings with identical strings still differ if their key lists differ in
        ' count, order or any key field.
        If Me.Wep.Equals(.Wep) = False Then Return False
      End With

      ' Every field, nested keys included, matched.
      Return True
    End Function

  End Class

End Namespace
