' Holds the settings for a TCP socket service, all as strings serialized under the type name
' TcpSocket. These are an enable switch with a port, an SSL/TLS switch with its own port, and an
' ASCII mode switch with its own port. The three switches store "True" or "False" text. Each
' switch has an XmlIgnore Boolean view that converts the same field with CBool and CStr.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="TcpSocket")> _
    Public Class CTcpSocket

        Private myEnable As String = "False"
        ''' <summary>
        ''' Ports are kept as text and start empty; nothing here parses or range-checks them.
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>
        ''' CStr(False) yields "False", so this default matches the literal used for myEnable and
        ''' what the Boolean setters write.
        ''' </summary>
        Private myUserSslTsl As String = CStr(False)
        Private mySslPortNo As String = ""
        Private myAsciiMode As String = CStr(False)
        Private myAsciiModePortNo As String = ""

        Public Property Enable As String
            Get
                Return myEnable
            End Get

            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property PortNo As String
            Get
                Return myPortNo
            End Get

            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property UserSslTsl As String
            Get
                Return myUserSslTsl
            End Get

            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        Public Property SslPortNo As String
            Get
                Return mySslPortNo
            End Get

            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        Public Property AsciiMode As String
            Get
                Return myAsciiMode
            End Get

            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property

        Public Property AsciiModePortNo As String
            Get
                Return myAsciiModePortNo
            End Get

            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Every member is a string, so assigning each field yields an independent copy.
        ''' </summary>
        Public Overloads Function Copy() As CTcpSocket
            Dim obj As New CTcpSocket

            obj.Enable = Me.Enable
            obj.PortNo = Me.PortNo
            obj.UserSslTsl = Me.UserSslTsl
            obj.SslPortNo = Me.SslPortNo
            obj.AsciiMode = Me.AsciiMode
            obj.AsciiModePortNo = Me.AsciiModePortNo

            Return obj
        End Function

        ''' <summary>
        ''' Compares all six fields ordinally and case-sensitively, so "false" and "False" differ
        ''' even though the Boolean views read both as False. Passing Nothing raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            Dim objTarget As CTcpSocket = objInfo

            If Me.Enable.Equals(objTarget.Enable) = False Then Return False
            If Me.PortNo.Equals(objTarget.PortNo) = False Then Return False
            If Me.UserSslTsl.Equals(objTarget.UserSslTsl) = False Then Return False
            If Me.SslPortNo.Equals(objTarget.SslPortNo) = False Then Return False
            If Me.AsciiMode.Equals(objTarget.AsciiMode) = False Then Return False
            If Me.AsciiModePortNo.Equals(objTarget.AsciiModePortNo) = False Then Return False

            objTarget = Nothing
            Return True
        End Function

        ''' <summary>
        ''' CBool throws InvalidCastException on text that is neither a Boolean word nor a number,
        ''' including "". These getters therefore need the switch fields to hold values such as
        ''' "True" or "False"; the setters always write one of those two.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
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
