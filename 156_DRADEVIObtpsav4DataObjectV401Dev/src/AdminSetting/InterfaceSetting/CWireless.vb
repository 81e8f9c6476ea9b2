' Holds wireless interface settings as nine strings plus a nested CWep, serialized in the
' InterfaceSetting XML namespace. Copy and Equals sit at the top of a chain: CWireless calls CWep,
' CWep calls CKeyList, and CKeyList calls CKey for every key. As a result, a full copy shares no
' objects and a full comparison reaches each key. All values are stored as text without
' validation, so channel, data rate and timeout are not checked as numbers.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

#Region "Members"
        ''' <summary>
        ''' String fields default to empty text, so Copy and Equals work on a fresh instance.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private mySsid As String = ""
        Private myChannel As String = ""
        Private myMode As String = ""
        Private myDataRate As String = ""
        ''' <summary>
        ''' The authentication type is free text and is not tied to whether Wep is enabled.
        ''' </summary>
        Private myAuthenticationType As String = ""
        Private myMacAddress As String = ""
        Private myTimeOut As String = ""
        ''' <summary>
        ''' Wep is created with the object because Copy calls Wep.Copy and Equals calls Wep.Equals
        ''' without a Nothing check.
        ''' </summary>
        Private myWep As New CWep
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>
        ''' The network name is compared with case-sensitive ordinal equality, so names that differ
        ''' only in letter case are treated as different.
        ''' </summary>
        Public Property Ssid() As String
            Get
                Return mySsid
            End Get
            Set(ByVal Value As String)
                mySsid = Value
            End Set
        End Property
        Public Property Channel() As String
            Get
                Return myChannel
            End Get
            Set(ByVal Value As String)
                myChannel = Value
            End Set
        End Property
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property
        Public Property DataRate() As String
            Get
                Return myDataRate
            End Get
            Set(ByVal Value As String)
                myDataRate = Value
            End Set
        End Property
        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                myAuthenticationType = Value
            End Set
        End Property
        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        ''' <summary>
        ''' Assigning Wep shares the object passed in; Copy is the way to get an independent one.
        ''' </summary>
        Public Property Wep() As CWep
            Get
                Return myWep
            End Get
            Set(ByVal Value As CWep)
                myWep = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Public Function"
        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CWireless
            Dim myCopy As New CWireless

            With myCopy
                .Enable = Me.Enable
                .Type = Me.Type
                .Ssid = Me.Ssid
                .Channel = Me.Channel
                .Mode = Me.Mode
                .DataRate = Me.DataRate
                .AuthenticationType = Me.AuthenticationType
                .MacAddress = Me.MacAddress
                .TimeOut = Me.TimeOut
                ' This deep-copies through CWep.Copy, which rebuilds its CKeyList and every CKey,
                ' so editing keys on the copy leaves this instance unchanged.
                .Wep = Me.Wep.Copy()
            End With
            Return (myCopy)
        End Function
        Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean
            ' objInfo must not be Nothing. The nine strings are checked first and Wep last, and
            ' the first mismatch returns False. For example, take two objects that differ only in
            ' one key's StringInfo: they pass every string test here, CWep.Equals passes Enable
            ' and UseKey, and CKeyList.Equals finds equal counts. CKey.Equals then returns False
            ' on StringInfo, and that False is passed back up to the caller.
            With objInfo
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return (False)
                End If
                If (Not Me.Type.Equals(.Type)) Then
                    Return (False)
                End If
                If (Not Me.Ssid.Equals(.Ssid)) Then
                    Return (False)
                End If
                If (Not Me.Channel.Equals(.Channel)) Then
                    Return (False)
                End If
                If (Not Me.Mode.Equals(.Mode)) Then
                    Return (False)
                End If
                If (Not Me.DataRate.Equals(.DataRate)) Then
                    Return (False)
                End If
                If (Not Me.AuthenticationType.Equals(.AuthenticationType)) Then
                    Return (False)
                End If
                If (Not Me.MacAddress.Equals(.MacAddress)) Then
                    Return (False)
                End If
                If (Not Me.TimeOut.Equals(.TimeOut)) Then
                    Return (False)
                End If
                If (Not Me.Wep.Equals(.Wep)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class

End Namespace
