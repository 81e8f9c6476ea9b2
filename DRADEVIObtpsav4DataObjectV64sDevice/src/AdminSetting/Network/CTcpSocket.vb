' Stores TCP socket settings for XmlSerializer under the type name TcpSocket: three flags kept as
' the text "True" or "False" and three port numbers kept as strings. The Is* properties convert
' the flags with CBool and CStr and are excluded from the XML, so only the text form is written.
' Copy and Equals visit the same six properties in the same order, assigning and comparing plain
' strings.
Imports DRADEVIO.bt.psa.v4

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket
        Private myEnable As String = "False"
        ''' <summary>
        ''' The port fields start empty and are text, so no numeric range is checked here.
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>
        ''' The Boolean literal False is converted to its string form on assignment, so this field
        ''' starts as "False", the same text as myEnable.
        ''' </summary>
        Private myUserSslTsl As String = False
        Private mySslPortNo As String = ""
        ''' <summary>
        ''' Converted the same way, so this field also starts as "False".
        ''' </summary>
        Private myAsciiMode As String = False
        Private myAsciiModePortNo As String = ""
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
        Public Function Copy() As CTcpSocket
            Dim objInfo As New CTcpSocket()
            With objInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo
            End With
            Return (objInfo)
        End Function
        ''' <summary>
        ''' Returns False at the first property that differs. String.Equals is exact and
        ''' case-sensitive. The parameter and this object's properties must not be Nothing. This
        ''' overload does not override Object.Equals(Object).
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return (False)
                End If
                If Me.UserSslTsl.Equals(.UserSslTsl) = False Then
                    Return (False)
                End If
                If Me.SslPortNo.Equals(.SslPortNo) = False Then
                    Return (False)
                End If
                If Me.AsciiMode.Equals(.AsciiMode) = False Then
                    Return (False)
                End If
                If Me.AsciiModePortNo.Equals(.AsciiModePortNo) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#Region "Property Name (Boolean)"
        ''' <summary>
        ''' CBool accepts True or False in any letter case: for example, Enable = "true" reads as
        ''' True here, yet Equals still treats it as different from "True". The setter writes
        ''' exactly "True" or "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Text that CBool cannot convert, such as an empty string, makes this getter throw
        ''' InvalidCastException.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Same conversion over myAsciiMode. Setting it through this property normalises the stored
        ''' text.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsAsciiMode() As Boolean
            Get
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                myAsciiMode = CStr(Value)
            End Set
        End Property
#End Region
    End Class
End Namespace
