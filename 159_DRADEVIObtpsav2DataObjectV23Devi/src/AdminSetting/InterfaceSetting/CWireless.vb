' Holds the settings of one wireless LAN interface as a serializable record. Every scalar value is
' stored as a string, and a nested CWep object holds the shared key authentication data. The
' XmlType attribute places the type in the InterfaceSetting XML namespace. Each property reads and
' writes a private backing field that starts as an empty string, or as a new CWep for Wep. Copy
' builds a new object field by field and asks CWep for its own copy. Equals compares the same
' fields in the same order and stops at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

''' <summary>
''' Interface Setting Wireless Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.InterfaceSetting")> _
Public Class CWireless

''' <summary>
''' WirelessLANIt@CA̗L/    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>1byte</remarks>
Public Property Enable() As String
    Get
        Return myEnable
    End Get
    Set(ByVal Value As String)
        myEnable = Value
    End Set
End Property
''' <summary>
''' Starts as an empty string rather than Nothing, so Equals can call String.Equals on it. Storing
''' Nothing through the setter would make that call throw NullReferenceException.
''' </summary>
Private myEnable As String = ""

''' <summary>
''' Wireless LANڑ^Cv    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>2byte</remarks>
Public Property Type() As String
    Get
        Return myType
    End Get
    Set(ByVal Value As String)
        myType = Value
    End Set
End Property
Private myType As String = ""

''' <summary>
''' SSID
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>32byte</remarks>
Public Property Ssid() As String
    Get
        Return mySsid
    End Get
    Set(ByVal Value As String)
        mySsid = Value
    End Set
End Property
''' <summary>
''' The remark gives this 32 bytes, but the setter stores whatever string it is given, with no
''' length check.
''' </summary>
Private mySsid As String = ""

''' <summary>
''' Channel
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>2byte</remarks>
Public Property Channel() As String
    Get
        Return myChannel
    End Get
    Set(ByVal Value As String)
        myChannel = Value
    End Set
End Property
Private myChannel As String = ""

''' <summary>
''' Mode
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>2byte</remarks>
Public Property Mode() As String
    Get
        Return myMode
    End Get
    Set(ByVal Value As String)
        myMode = Value
    End Set
End Property
Private myMode As String = ""

''' <summary>
''' Data Rate
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>2byte</remarks>
Public Property DataRate() As String
    Get
        Return myDataRate
    End Get
    Set(ByVal Value As String)
        myDataRate = Value
    End Set
End Property
Private myDataRate As String = ""

''' <summary>
''' Authentication Type
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>2byte</remarks>
Public Property AuthenticationType() As String
    Get
        Return myAuthenticationType
    End Get
    Set(ByVal Value As String)
        myAuthenticationType = Value
    End Set
End Property
Private myAuthenticationType As String = ""

''' <summary>
''' MAC Address
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>12byte</remarks>
Public Property MacAddress() As String
    Get
        Return myMacAddress
    End Get
    Set(ByVal Value As String)
        myMacAddress = Value
    End Set
End Property
Private myMacAddress As String = ""

''' <summary>
''' ^CAEgݒ    
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks>2byte</remarks>
Public Property TimeOut() As String
    Get
        Return myTimeOut
    End Get
    Set(ByVal Value As String)
        myTimeOut = Value
    End Set
End Property
Private myTimeOut As String = ""

''' <summary>
''' Shared Key Authentication
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
Public Property Wep() As CWep
    Get
        Return myWep
    End Get
    Set(ByVal Value As CWep)
        myWep = Value
    End Set
End Property
''' <summary>
''' Created together with the object, so Copy and Equals can call into Wep with no null check.
''' Assigning Nothing through the setter would make both of them throw.
''' </summary>
Private myWep As New CWep

#Region " Public Function "

''' <summary>
''' R[
''' </summary>
''' <returns>R[yCV</returns>
''' <remarks></remarks>
''' <history>
''' </history>
Public Function Copy() As CWireless
    Dim objInfo As New CWireless
    With objInfo
        .Enable = Me.Enable
        .Type = Me.Type
        .Ssid = Me.Ssid
        .Channel = Me.Channel
        .Mode = Me.Mode
        .DataRate = Me.DataRate
        .AuthenticationType = Me.AuthenticationType
        .MacAddress = Me.MacAddress
        .TimeOut = Me.TimeOut
        ' CWep.Copy copies its Enable and UseKey strings and takes KeyList from the key list's own
        ' Copy. The new object therefore holds a separate CWep instance rather than the one held
        ' here.
        .Wep = Me.Wep.Copy()
    End With
    Return objInfo
End Function

''' <summary>
''' f[^r
''' </summary>
''' <returns>
''' True : ΏۃI[Ft@CX    
''' False : Ώۃ}~}ti[X{t@lg񂠂   
''' </returns>
''' <remarks></remarks>
''' <history>
''' </history>
Public Function Equals(ByVal objInfo As CWireless) As Boolean

    ' objInfo must not be Nothing, because the first member access would throw. Strings are
    ' compared with String.Equals, which is ordinal and case-sensitive, so an Ssid of "Office" and
    ' one of "office" are unequal.
    With objInfo

        'ʃv
        If Me.Enable.Equals(.Enable) = False Then
            Return (False)
        End If
        If Me.Type.Equals(.Type) = False Then
            Return (False)
        End If
        If Me.Ssid.Equals(.Ssid) = False Then
            Return (False)
        End If
        If Me.Channel.Equals(.Channel) = False Then
            Return (False)
        End If
        If Me.Mode.Equals(.Mode) = False Then
            Return (False)
        End If
        If Me.DataRate.Equals(.DataRate) = False Then
            Return (False)
        End If
        If Me.AuthenticationType.Equals(.AuthenticationType) = False Then
            Return (False)
        End If
        If Me.MacAddress.Equals(.MacAddress) = False Then
            Return (False)
        End If
        If Me.TimeOut.Equals(.TimeOut) = False Then
            Return (False)
        End If
        'Shared key authentication
        If Me.Wep.Equals(.Wep) = False Then
            ' Reached when CWep.Equals finds a difference in Enable, UseKey or the key list, which
            ' it checks in that order.
            Return (False)
        End If

    End With

    ' Reached only after all ten checks match. For example, two objects that differ only in
    ' Channel, "1" against "11", return False at the Channel check, and Mode is never read.
    Return (True)

End Function

#End Region
End Class

End Namespace
