' Holds three pairs of text settings, each a flag with a port number: Enable with PortNo,
' UserSslTsl with SslPortNo, and AsciiMode with AsciiModePortNo. Copy and Equals cover all six
' fields in the same order. The three Is* properties at the end are Boolean views over the flag
' fields and are kept out of the XML, so only the text form is serialized. The port fields have no
' such view and stay as unparsed text.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CTcpSocket
#Region "Member"
    Private myEnable As String = "False"
    Private myPortNo As String = ""
    ''' <summary>
    ''' CStr(False) yields "False", the same text the Enable field starts with, so all three flags
    ''' begin as False.
    ''' </summary>
    Private myUserSslTsl As String = CStr(False)
    Private mySslPortNo As String = ""
    Private myAsciiMode As String = CStr(False)
    Private myAsciiModePortNo As String = ""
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
    Public Property PortNo() As String
        Get
            Return myPortNo
        End Get
        Set(ByVal Value As String)
            myPortNo = Value
        End Set
    End Property
    Public Property UserSslTsl() As String
        Get
            Return myUserSslTsl
        End Get
        Set(ByVal Value As String)
            myUserSslTsl = Value
        End Set
    End Property
    Public Property SslPortNo() As String
        Get
            Return mySslPortNo
        End Get
        Set(ByVal Value As String)
            mySslPortNo = Value
        End Set
    End Property
    Public Property AsciiMode() As String
        Get
            Return myAsciiMode
        End Get
        Set(ByVal Value As String)
            myAsciiMode = Value
        End Set
    End Property
    Public Property AsciiModePortNo() As String
        Get
            Return myAsciiModePortNo
        End Get
        Set(ByVal Value As String)
            myAsciiModePortNo = Value
        End Set
    End Property
#End Region
    Public Sub New()

    End Sub

    Public Function Copy() As CTcpSocket
        Dim Obj As New CTcpSocket

        'プロパティコピー
        With Obj
            .Enable = Enable
            .PortNo = PortNo
            .UserSslTsl = UserSslTsl
            .SslPortNo = SslPortNo
            .AsciiMode = AsciiMode
            .AsciiModePortNo = AsciiModePortNo
        End With

        Return Obj
    End Function
    ''' <summary>
    ''' Example: if UserSslTsl is "false" here and "False" in objInfo, IsUserSslTsl reads False on
    ''' both, yet Equals returns False because String.Equals is case-sensitive. objInfo must not be
    ''' Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If PortNo.Equals(.PortNo) = False Then Return False
            If UserSslTsl.Equals(.UserSslTsl) = False Then Return False
            If SslPortNo.Equals(.SslPortNo) = False Then Return False
            If AsciiMode.Equals(.AsciiMode) = False Then Return False
            If AsciiModePortNo.Equals(.AsciiModePortNo) = False Then Return False

            Return True
        End With
    End Function

    ''' <summary>
    ''' CBool throws InvalidCastException for text it cannot convert, such as the empty string. Text
    ''' written by these setters is always "True" or "False".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsUserSslTsl() As Boolean
        Get
            Return CBool(myUserSslTsl)
        End Get
        Set(ByVal Value As Boolean)
            myUserSslTsl = CStr(Value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsAsciiMode() As Boolean
        Get
            Return CBool(myAsciiMode)
        End Get
        Set(ByVal Value As Boolean)
            myAsciiMode = CStr(Value)
        End Set
    End Property

End Class
End Namespace
