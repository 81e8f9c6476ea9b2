' Holds FTP client settings for XML serialization: an enable flag, a nested proxy object, a
' timeout, a passive mode flag and a port number, with the scalar values kept as strings. Copy and
' Equals handle the same five members in the same order and hand the proxy to its own Copy and
' Equals. IsEnable exposes the Enable string as a Boolean. XmlIgnore keeps IsEnable out of the
' serialized form, so only Enable is written.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' Network Setting FTPClient Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CFtpClient

    ''' <summary>
    ''' FTPClientL/  (1byte)  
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
    ''' Defaults to the text "False" rather than an empty string, so IsEnable can convert it with
    ''' CBool on a new object. An empty value would make that conversion throw InvalidCastException.
    ''' </summary>
    Private myEnable As String = "False" '(m)1byte

    ''' <summary>
    ''' Proxy    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Proxy() As Parameter.CFtpClientProxy
        Get
            Return myProxy
        End Get
        Set(ByVal Value As Parameter.CFtpClientProxy)
            myProxy = Value
        End Set
    End Property
    ''' <summary>
    ''' Created together with the object, so Copy and Equals can call into Proxy without a null
    ''' check.
    ''' </summary>
    Private myProxy As New Parameter.CFtpClientProxy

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
    ''' Passive Mode    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>1byte</remarks>
    Public Property PassiveMode() As String
        Get
            Return myPassiveMode
        End Get
        Set(ByVal Value As String)
            myPassiveMode = Value
        End Set
    End Property
    Private myPassiveMode As String = ""

    ''' <summary>
    ''' Port No. Configurable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>5byte</remarks>
    Public Property PortNo() As String
        Get
            Return myPortNo
        End Get
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
    End Property
    ''' <summary>
    ''' The remark gives this 5 bytes, which is enough digits for port 65535. No range or digit
    ''' check is made here.
    ''' </summary>
    Private myPortNo As String = ""

    '20090107 add start
#Region " Public Function "

    ''' <summary>
    ''' R[
    ''' </summary>
    ''' <returns>R[yCV</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Copy() As CFtpClient
        Dim objInfo As New CFtpClient
        With objInfo
            .Enable = Me.Enable
            ' Proxy is taken from its own Copy rather than by sharing the reference. The string
            ' members can be assigned directly because .NET strings are immutable.
            .Proxy = Me.Proxy.Copy()
            .TimeOut = Me.TimeOut
            .PassiveMode = Me.PassiveMode
            .PortNo = Me.PortNo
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
    Public Function Equals(ByVal objInfo As CFtpClient) As Boolean

        ' objInfo must not be Nothing. Each check returns False at the first member that differs,
        ' so after a Proxy mismatch TimeOut, PassiveMode and PortNo are never compared.
        With objInfo

            'ʃv
            If Me.Enable.Equals(.Enable) = False Then
                Return (False)
            End If
            If Me.Proxy.Equals(.Proxy) = False Then
                Return (False)
            End If
            If Me.TimeOut.Equals(.TimeOut) = False Then
                Return (False)
            End If
            If Me.PassiveMode.Equals(.PassiveMode) = False Then
                Return (False)
            End If
            If Me.PortNo.Equals(.PortNo) = False Then
                Return (False)
            End If

        End With

        Return (True)

    End Function

#End Region
    '20090107 add end

    ''' <summary>
    ''' Enable as Boolean
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool accepts "True" or "False" in any letter case. Text it cannot convert, such as
            ' an empty string, throws InvalidCastException.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr stores "True" or "False", so a value set here reads back unchanged through
            ' IsEnable.
            myEnable = CStr(Value)
        End Set
    End Property

End Class

End Namespace
