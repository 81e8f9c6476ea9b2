' FTP client settings as XML-serializable data: an enable flag, a nested proxy object, and
' timeout, passive-mode and port values kept as text. The constructor sets every string to text
' and creates the proxy, and both Copy and Equals dereference these fields. Copy takes the proxy
' from Proxy.Copy and assigns the strings directly. Equals compares the fields in declaration
' order and stops at the first mismatch. IsEnable gives a Boolean view of Enable that the
' serializer skips.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  ''' Ftp Client
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.Network")> _
  Public Class CFtpClient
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

    '''<summary>Ftp Client PROXY</summary>
    Private myProxy As Parameter.CFtpClientProxy
    Public Property Proxy() As Parameter.CFtpClientProxy
      Get
        Return Me.myProxy
      End Get
      Set(ByVal value As Parameter.CFtpClientProxy)
        Me.myProxy = value
      End Set
    End Property

    '''<summary>Ftp Timeout</summary>
    Private myTimeOut As String
    Public Property TimeOut() As String
      Get
        Return Me.myTimeOut
      End Get
      Set(ByVal value As String)
        Me.myTimeOut = value
      End Set
    End Property

    ''' <summary>Ftp PassiveMode</summary>
    Private myPassiveMode As String
    Public Property PassiveMode() As String
      Get
        Return Me.myPassiveMode
      End Get
      Set(ByVal value As String)
        Me.myPassiveMode = value
      End Set
    End Property

    '''<summary>Ftp PortNo</summary>
    Private myPortNo As String
    Public Property PortNo() As String
      Get
        Return Me.myPortNo
      End Get
      Set(ByVal value As String)
        Me.myPortNo = value
      End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      myEnable = "False"
      myProxy = New Parameter.CFtpClientProxy
      ' Empty text rather than Nothing, because Equals calls .Equals on each of these strings and
      ' would throw on a Nothing left here.
      myTimeOut = ""
      myPassiveMode = ""
      myPortNo = ""
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CFtpClient
      Dim objCopy As New CFtpClient
      With objCopy
        .Enable = Me.Enable
        ' The clone gets the proxy from Proxy.Copy instead of sharing this instance's reference.
        .Proxy = Me.Proxy.Copy
        .TimeOut = Me.TimeOut
        .PassiveMode = Me.PassiveMode
        .PortNo = Me.PortNo
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.Proxy.Equals(.Proxy) = False Then Return False
        ' Values are compared as text, so a timeout of "30" and one of "030" count as different.
        If Me.TimeOut.Equals(.TimeOut) = False Then Return False
        If Me.PassiveMode.Equals(.PassiveMode) = False Then Return False
        If Me.PortNo.Equals(.PortNo) = False Then Return False
      End With

      Return True
    End Function

    '''<summary>Booleanで返すEnableプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' Only Enable has a Boolean view; PassiveMode stays plain text with no conversion in this
        ' class.
        Return CBool(myEnable)
      End Get
      Set(ByVal value As Boolean)
        myEnable = CStr(value)
      End Set
    End Property
  End Class

End Namespace
