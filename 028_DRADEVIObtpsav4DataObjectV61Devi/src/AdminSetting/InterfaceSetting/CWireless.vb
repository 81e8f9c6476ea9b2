' Holds a wireless interface's settings (enable flag, type, SSID, channel, mode, data rate,
' authentication type, hardware address and timeout) as strings, plus a nested CWep with its key
' list. The constructor empties the strings and creates a fresh CWep, so no member is Nothing on a
' new instance. Copy duplicates the strings and copies the WEP block through CWep.Copy, which in
' turn copies each key. Equals checks the nine strings first and the WEP block last, returning
' False at the first difference.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
''' <summary>
''' The XmlType attribute gives this type and its serialized properties the stated namespace; the
''' nested CWep is written as a child element.
''' </summary>
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.InterfaceSetting")> Public Class CWireless
    Private myEnable As String

    ''' <summary>
    ''' 有効/無効
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Private myType As String

    ''' <summary>
    ''' 無線のタイプ
    ''' </summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Private mySsid As String

    ''' <summary>
    ''' SSID
    ''' </summary>
    Public Property Ssid() As String
        Get
            Return mySsid
        End Get
        Set(ByVal Value As String)
            mySsid = Value
        End Set
    End Property

    Private myChannel As String

    ''' <summary>
    ''' チャンネル
    ''' </summary>
    Public Property Channel() As String
        Get
            Return myChannel
        End Get
        Set(ByVal Value As String)
            myChannel = Value
        End Set
    End Property

    Private myMode As String

    ''' <summary>
    ''' 動作モード
    ''' </summary>
    Public Property Mode() As String
        Get
            Return myMode
        End Get
        Set(ByVal Value As String)
            myMode = Value
        End Set
    End Property

    Private myDataRate As String

    ''' <summary>
    ''' データレート 11bの場合
    ''' </summary>
    Public Property DataRate() As String
        Get
            Return myDataRate
        End Get
        Set(ByVal Value As String)
            myDataRate = Value
        End Set
    End Property

    Private myAuthenticationType As String

    ''' <summary>
    ''' 認証タイプ
    ''' </summary>
    Public Property AuthenticationType() As String
        Get
            Return myAuthenticationType
        End Get
        Set(ByVal Value As String)
            myAuthenticationType = Value
        End Set
    End Property

    Private myMacAddress As String

    ''' <summary>
    ''' ハードウェアアドレス
    ''' </summary>
    Public Property MacAddress() As String
        Get
            Return myMacAddress
        End Get
        Set(ByVal Value As String)
            myMacAddress = Value
        End Set
    End Property

    Private myTimeOut As String

    ''' <summary>
    ''' 無通信お知らせまで
    ''' </summary>
    Public Property TimeOut() As String
        Get
            Return myTimeOut
        End Get
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' The Wep setter stores the reference it is given. Changes made later through the caller's
    ''' variable therefore show up here; use Copy to detach.
    ''' </summary>
    Private myWep As CWep

    ''' <summary>
    ''' WEPキーリスト
    ''' </summary>
    Public Property Wep() As CWep
        Get
            Return myWep
        End Get
        Set(ByVal Value As CWep)
            myWep = Value
        End Set
    End Property

    ''' <summary>
    ''' A new CWep is created here so that Copy and Equals can call Wep's methods without a null
    ''' check.
    ''' </summary>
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
        myWep = New CWep
    End Sub

    ''' <summary>
    ''' Wep.Copy copies its CKeyList, which copies each CKey. The whole tree is independent of this
    ''' instance, so editing a key in the copy leaves this object unchanged.
    ''' </summary>
    Public Function Copy() As CWireless
        Dim tmp As New CWireless
        With tmp
            .Enable = Me.Enable
            .Type = Me.Type
            .Ssid = Me.Ssid
            .Channel = Me.Channel
            .Mode = Me.Mode
            .DataRate = Me.DataRate
            .AuthenticationType = Me.AuthenticationType
            .MacAddress = Me.MacAddress
            .TimeOut = Me.TimeOut
            .Wep = Me.Wep.Copy
        End With
        Return tmp
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing. The string checks run before the nested WEP comparison. For
    ''' example, if Ssid differs, the method returns False before any key is compared.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CWireless) As Boolean
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.Type.Equals(.Type) = False Then
                Return False
            End If
            If Me.Ssid.Equals(.Ssid) = False Then
                Return False
            End If
            If Me.Channel.Equals(.Channel) = False Then
                Return False
            End If
            If Me.Mode.Equals(.Mode) = False Then
                Return False
            End If
            If Me.DataRate.Equals(.DataRate) = False Then
                Return False
            End If
            If Me.AuthenticationType.Equals(.AuthenticationType) = False Then
                Return False
            End If
            If Me.MacAddress.Equals(.MacAddress) = False Then
                Return False
            End If
            If Me.TimeOut.Equals(.TimeOut) = False Then
                Return False
            End If
            If Me.Wep.Equals(.Wep) = False Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
