' Carries Token Ring interface settings (enable, type, MAC address, configured and current speed,
' timeout) as six strings that the constructor sets to empty text. Copy produces an independent
' instance by copying each string. Equals checks the same six values in order with ordinal
' String.Equals, returning False at the first one that differs.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

  ''' <summary>
  ''' Token Ring
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.InterfaceSetting")> _
  Public Class CTokenRing
    '''<summary>Enable</summary>
    Private myEnable As String
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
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

    '''<summary>Speed Config</summary>
    Private mySpeedConfig As String
    Public Property SpeedConfig() As String
      Get
        Return mySpeedConfig
      End Get
      Set(ByVal value As String)
        mySpeedConfig = value
      End Set
    End Property

    '''<summary>Current Speed</summary>
    Private myCurrentSpeed As String
    Public Property CurrentSpeed() As String
      Get
        Return myCurrentSpeed
      End Get
      Set(ByVal value As String)
        myCurrentSpeed = value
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

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      ' Starting every field at empty text lets Equals run on a fresh instance; a property later
      ' set to Nothing on this side makes Equals raise NullReferenceException.
      myEnable = ""
      myType = ""
      myMacAddress = ""
      mySpeedConfig = ""
      myCurrentSpeed = ""
      myTimeOut = ""
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CTokenRing
      ' Because strings are immutable, the copy and the source can share values without later
      ' edits leaking between them.
      Dim objCopy As New CTokenRing
      With objCopy
        .Enable = Me.Enable
        .Type = Me.Type
        .MacAddress = Me.MacAddress
        .SpeedConfig = Me.SpeedConfig
        .CurrentSpeed = Me.CurrentSpeed
        .TimeOut = Me.TimeOut
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CTokenRing) As Boolean
      ' Comparison is case-sensitive, so a MAC address of "00-AA" against "00-aa" returns False; a
      ' Nothing objInfo throws at the first test.
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.Type.Equals(.Type) = False Then Return False
        If Me.MacAddress.Equals(.MacAddress) = False Then Return False
        If Me.SpeedConfig.Equals(.SpeedConfig) = False Then Return False
        If Me.CurrentSpeed.Equals(.CurrentSpeed) = False Then Return False
        If Me.TimeOut.Equals(.TimeOut) = False Then Return False
      End With

      ' Reached only when all six values matched.
      Return True
    End Function

  End Class

End Namespace
