' Keeps a group of settings as one serializable object of XML type FtpClient. It holds an enable
' flag stored as True or False text, a nested Parameter.CFtpClientProxy, and texts for timeout,
' passive mode and port number. IsEnable converts the flag to a Boolean and is left out of the
' XML. Copy and Equals cover all five members, with the proxy handled through its own Copy and
' Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="FtpClient")> _
    Public Class CFtpClient

#Region "Declarations"

        ''' <summary>
        ''' The default text False converts cleanly in IsEnable; the other texts start empty and are
        ''' stored as given.
        ''' </summary>
        Private myEnable As String = "False"
        Private myProxy As New Parameter.CFtpClientProxy
        Private myTimeOut As String = ""
        ''' <summary>
        ''' Has no Boolean view in this class, so its text is never converted here.
        ''' </summary>
        Private myPassiveMode As String = ""
        Private myPortNo As String = ""

#End Region

#Region "Properties"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Proxy() As Parameter.CFtpClientProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As Parameter.CFtpClientProxy)
                myProxy = Value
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

        Public Property PassiveMode() As String
            Get
                Return myPassiveMode
            End Get
            Set(ByVal Value As String)
                myPassiveMode = Value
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

#End Region

#Region "Constractor"

        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        Public Function Copy() As CFtpClient
            Dim objCopy As New CFtpClient
            With objCopy
                .Enable = Me.Enable
                .Proxy = Me.Proxy.Copy
                .TimeOut = Me.TimeOut
                .PassiveMode = Me.PassiveMode
                .PortNo = Me.PortNo
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Stops at the first differing member. The proxy is checked second, so a proxy mismatch is
        ''' reported before the remaining strings are looked at. It requires objInfo and this
        ''' instance's members to be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFtpClient) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Proxy.Equals(.Proxy) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.PassiveMode.Equals(.PassiveMode) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "IsPermitIP"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB Boolean conversion accepts True or False in any case, and numeric text such
                ' as 1 for True. Empty or other text throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes True or False, which the getter always reads back.
                myEnable = CStr(Value)
            End Set
        End Property

#End Region

    End Class
End Namespace
