Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

  ''' <summary>
  ''' Authentication mode settings, stored as text for XML. Some flags use "True"/"False", others
  ''' "On"/"Off" or "Enable"/"Disable", and each has its own Is... accessor.
  ''' </summary>
  <System.Xml.Serialization.XmlTypeAttribute( _
    TypeName:="AuthMode" _
  )> _
    Public Class CAuthMode

#Region "Declaration"

    '   AuthType種別初期値
    '   None   ：認証なし
    '   Server ：サーバー認証
    '   Device ：本体認証
    Public Const AuthType_None As String = "None"

    Public Const AuthType_Server As String = "Server"

    Public Const AuthType_Device As String = "Device"

    Public Const AuthType_MiddleServer As String = "MiddleServer"

    'PublicUserDefaultLogin種別
    Public Const PUDefaultLogin_Enable As String = "Enable"
    Public Const PUDefaultLogin_Disable As String = "Disable"

    ''' <summary>
    ''' Carried by Copy, but not serialized and not compared by Equals.
    ''' </summary>
    Private myBkAssignedAuthUser As String = ""

#End Region

#Region "Property"
    ''' <summary>
    ''' Empty by default, which matches none of the AuthType constants.
    ''' </summary>
    Private myAuthType As String = ""

    Public Property AuthType() As String
      Get
        Return myAuthType
      End Get
      Set(ByVal Value As String)
        myAuthType = Value
      End Set
    End Property

    Private myListOn As String = "False"
    Public Property ListOn() As String
      Get
        Return myListOn
      End Get
      Set(ByVal Value As String)
        myListOn = Value
      End Set
    End Property

    Private myAssignedAuthUser As String = "0"
    Public Property AssignedAuthUser() As String
      Get
        Return myAssignedAuthUser
      End Get
      Set(ByVal Value As String)
        myAssignedAuthUser = Value
      End Set
    End Property

    Private myPublicUser As String = "False"
    Public Property PublicUser() As String
      Get
        Return myPublicUser
      End Get
      Set(ByVal Value As String)
        myPublicUser = Value
      End Set
    End Property

    Private myPublicUserDefaultLogin As String = PUDefaultLogin_Disable
    Public Property PublicUserDefaultLogin() As String
      Get
        Return myPublicUserDefaultLogin
      End Get
      Set(ByVal Value As String)
        myPublicUserDefaultLogin = Value
      End Set
    End Property

    Private myBoxAdmin As String = "False"
    Public Property BoxAdmin() As String
      Get
        Return myBoxAdmin
      End Get
      Set(ByVal Value As String)
        myBoxAdmin = Value
      End Set
    End Property

    Private myServerSetting As CServerSetting = New CServerSetting
    Public Property ServerSetting() As CServerSetting
      Get
        Return myServerSetting
      End Get
      Set(ByVal Value As CServerSetting)
        myServerSetting = Value
      End Set
    End Property

    ' add 2008.10.15
    Private myEnableHomeAddress As String = ""
    ''' <summary>
    ''' EnableHomeAddress and SendAddressLimit start empty, which their Is... properties read as
    ''' off. Equals still treats "" and "Off" as different.
    ''' </summary>
    Public Property EnableHomeAddress() As String
      Get
        Return myEnableHomeAddress
      End Get
      Set(ByVal Value As String)
        myEnableHomeAddress = Value
      End Set
    End Property

    Private mySendAddressLimit As String = ""
    Public Property SendAddressLimit() As String
      Get
        Return mySendAddressLimit
      End Get
      Set(ByVal Value As String)
        mySendAddressLimit = Value
      End Set
    End Property

#End Region

#Region "Constructor"
    Public Sub New()
    End Sub

    Public Function Copy() As CAuthMode
      Dim node As CAuthMode = New CAuthMode()
      With node
        .AuthType = Me.AuthType
        .ListOn = Me.ListOn
        .AssignedAuthUser = Me.AssignedAuthUser
        .PublicUser = Me.PublicUser
        .PublicUserDefaultLogin = Me.PublicUserDefaultLogin
        .BoxAdmin = Me.BoxAdmin
        .ServerSetting = Me.ServerSetting.Copy
        .EnableHomeAddress = Me.EnableHomeAddress
        .SendAddressLimit = Me.SendAddressLimit

        .BkAssignedAuthUser = Me.BkAssignedAuthUser
      End With
      Return node
    End Function

    ''' <summary>
    ''' The True/False flags are compared through their Boolean views, so "True" equals "true".
    ''' Those fields must hold text that CBool accepts, or this throws. All other fields are
    ''' compared as exact strings.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthMode) As Boolean
      With objInfo
        If Not Me.AuthType.Equals(.AuthType) Then Return False
        If Not Me.IsListOn.Equals(.IsListOn) Then Return False
        If Not Me.AssignedAuthUser.Equals(.AssignedAuthUser) Then Return False
        If Not Me.IsPublicUser.Equals(.IsPublicUser) Then Return False
        If Not Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) Then Return False
        If Not Me.IsBoxAdmin.Equals(.IsBoxAdmin) Then Return False
        If Not Me.ServerSetting.Equals(.ServerSetting) Then Return False
        If Not Me.EnableHomeAddress.Equals(.EnableHomeAddress) Then Return False
        If Not Me.SendAddressLimit.Equals(.SendAddressLimit) Then Return False
      End With

      Return True

    End Function
#End Region

#Region "AdditionalProperty"
    ''' <summary>
    ''' The constant is on the left, so a Nothing AuthType yields False instead of throwing.
    ''' </summary>
    Public Function IsAuthTypeServer() As Boolean
      If AuthType_Server.Equals(Me.AuthType) Then Return True
      Return False
    End Function

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsListOn() As Boolean
      Get
        Return CBool(myListOn)
      End Get
      Set(ByVal Value As Boolean)
        myListOn = CStr(Value)
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPublicUser() As Boolean
      Get
        Return CBool(myPublicUser)

      End Get
      Set(ByVal Value As Boolean)
        myPublicUser = CStr(Value)
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsBoxAdmin() As Boolean
      Get
        Return CBool(myBoxAdmin)
      End Get
      Set(ByVal Value As Boolean)
        myBoxAdmin = CStr(Value)
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPublicUserDefaultLogin() As Boolean
      Get
        ' Exact, case-sensitive match. Any value other than "Enable" reads as disabled.
        If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal Value As Boolean)
        If Value = True Then
          myPublicUserDefaultLogin = PUDefaultLogin_Enable
        Else
          myPublicUserDefaultLogin = PUDefaultLogin_Disable
        End If
      End Set
    End Property


    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnableHomeAddress() As Boolean
      Get
        ' Case-sensitive. The empty default reads as off.
        If myEnableHomeAddress = "On" Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal Value As Boolean)
        If Value Then
          myEnableHomeAddress = "On"
        Else
          myEnableHomeAddress = "Off"
        End If
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsSendAddressLimit() As Boolean
      Get
        If mySendAddressLimit = "On" Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal Value As Boolean)
        If Value Then
          SendAddressLimit = "On"
        Else
          SendAddressLimit = "Off"
        End If
      End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this out of the serialized form, so it does not survive a save and reload.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
  Public Property BkAssignedAuthUser() As String
      Get
        Return myBkAssignedAuthUser
      End Get
      Set(ByVal Value As String)
        myBkAssignedAuthUser = Value
      End Set
    End Property
#End Region

  End Class
End Namespace
