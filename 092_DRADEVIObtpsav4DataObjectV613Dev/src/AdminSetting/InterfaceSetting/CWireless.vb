' Holds a wireless interface's settings as nine strings and a nested CWep, all serialized in the
' InterfaceSetting namespace. Every string starts empty and Wep starts as a new CWep, so a fresh
' instance supports Copy and Equals without null checks. Copy copies the strings and passes the
' WEP settings through CWep.Copy, which in turn copies the key list. Equals checks the strings in
' declaration order and the WEP settings last, returning False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

#Region " Declaration "

        Private myEnable As String = ""
        Private myType As String = ""
        Private mySsid As String = ""
        Private myChannel As String = ""
        Private myMode As String = ""
        Private myDataRate As String = ""
        Private myAuthenticationType As String = ""
        Private myMacAddress As String = ""
        Private myTimeOut As String = ""
        ''' <summary>
        ''' Not Nothing on a new instance; Copy and Equals both call members on it.
        ''' </summary>
        Private myWep As New CWep


#End Region


#Region " Public Property "

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>
        ''' The SSID is stored as given, and Equals compares it with ordinal, case-sensitive
        ''' matching, so "Net" and "net" differ.
        ''' </summary>
        Public Property Ssid() As String
            Get
                Return (Me.mySsid)
            End Get
            Set(ByVal Value As String)
                Me.mySsid = Value
            End Set
        End Property

        ''' <summary>
        ''' Channel is text, so "6" and "06" are different values to Equals.
        ''' </summary>
        Public Property Channel() As String
            Get
                Return (Me.myChannel)
            End Get
            Set(ByVal Value As String)
                Me.myChannel = Value

            End Set
        End Property

        Public Property Mode() As String
            Get
                Return (Me.myMode)
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        Public Property DataRate() As String
            Get
                Return (Me.myDataRate)
            End Get
            Set(ByVal Value As String)
                Me.myDataRate = Value
            End Set
        End Property

        Public Property AuthenticationType() As String
            Get
                Return (Me.myAuthenticationType)
            End Get
            Set(ByVal Value As String)
                Me.myAuthenticationType = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return (Me.myMacAddress)
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (Me.myTimeOut)
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        Public Property Wep() As CWep
            Get
                Return (Me.myWep)
            End Get
            Set(ByVal Value As CWep)
                Me.myWep = Value
            End Set
        End Property

#End Region

#Region " Public Method "

        ''' <summary>
        ''' Parameterless constructor, which XmlSerializer needs; the field initializers already
        ''' give every member its starting value.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CWireless
            Dim objInfo As New CWireless
            objInfo.Enable = Me.Enable
            objInfo.Type = Me.Type
            objInfo.Ssid = Me.Ssid
            objInfo.Channel = Me.Channel
            objInfo.Mode = Me.Mode
            objInfo.DataRate = Me.DataRate
            objInfo.AuthenticationType = Me.AuthenticationType
            objInfo.MacAddress = Me.MacAddress
            objInfo.TimeOut = Me.TimeOut
            ' Without this Copy, both instances would share one CWep and one key list, so editing
            ' keys on one would change the other.
            objInfo.Wep = Me.Wep.Copy
            Return (objInfo)
        End Function

        Public Function Equals(ByVal objInfo As CWireless) As Boolean
            ' Precondition: objInfo, this instance's strings and Wep must all be non-Nothing.
            With objInfo
                Select Case True
                    Case Not Me.Enable.Equals(.Enable) : Return (False)
                    Case Not Me.Type.Equals(.Type) : Return (False)
                    Case Not Me.Ssid.Equals(.Ssid) : Return (False)
                    Case Not Me.Channel.Equals(.Channel) : Return (False)
                    Case Not Me.Mode.Equals(.Mode) : Return (False)
                    Case Not Me.DataRate.Equals(.DataRate) : Return (False)
                    Case Not Me.AuthenticationType.Equals(.AuthenticationType) : Return (False)
                    Case Not Me.MacAddress.Equals(.MacAddress) : Return (False)
                    Case Not Me.TimeOut.Equals(.TimeOut) : Return (False)
                    ' Compared last, so the key lists are walked only when all nine strings
                    ' already match.
                    Case Not Me.Wep.Equals(.Wep) : Return (False)
                End Select
            End With
            Return (True)
        End Function

#End Region

    End Class
End Namespace
