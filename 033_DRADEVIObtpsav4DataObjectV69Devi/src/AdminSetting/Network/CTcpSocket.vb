' Holds TCP socket settings for XML serialization: three flags (enable, SSL/TLS and ASCII mode)
' stored as the text "True" or "False", plus three port numbers kept as strings that start empty.
' Each flag has an XmlIgnore Is* twin that converts the text to Boolean and back through Visual
' Basic's implicit conversion, so the serialized form stays text. Copy and Equals cover the six
' stored strings in the same order.
Namespace AdminSetting.Network

    ''' <summary>
    ''' TCP Socket
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="TcpSocket")> _
    Public Class CTcpSocket

#Region " # Variable # "
        'TCP Socket
        Private myEnable As String = "False" '無効
        'PortNo
        Private myPortNo As String = ""
        'User SSL/TSL
        Private myUserSslTsl As String = "False"
        'SSL/PortNo
        Private mySslPortNo As String = ""
        'ASCII mode
        Private myAsciiMode As String = "False"
        'ASCII Mode Port No.
        Private myAsciiModePortNo As String = ""
#End Region

#Region " # Constructor # "

        Public Sub New()
        End Sub

#End Region

#Region " # Public Function # "
        Public Function Copy() As CTcpSocket
            Dim cResult As New CTcpSocket
            With cResult
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo
            End With
            Return cResult
        End Function

        ''' <summary>
        ''' Overloads, so only calls typed as CTcpSocket use it. objInfo must not be Nothing, and
        ''' the checks are ordinal, so "true" and "True" in the same flag compare unequal even
        ''' though both read True through the Is* property.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                If Not Me.AsciiMode.Equals(.AsciiMode) Then Return False
                If Not Me.AsciiModePortNo.Equals(.AsciiModePortNo) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " # Properties # "
        'TCP Socket
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        'TCP Socket
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter converts the text with Visual Basic rules. "True" and "False" work in
                ' any letter case, and numeric text maps zero to False and other numbers to True.
                ' Other text, such as an empty string, throws InvalidCastException.
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as its text form, "True" or "False", matching the field's
                ' initial value.
                myEnable = Value
            End Set
        End Property
        'PortNo
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        'User SSL/TSL
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property
        'User SSL/TSL
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Same conversion as IsEnable, applied to the SSL/TLS flag.
                Return myUserSslTsl
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = Value
            End Set
        End Property
        'SSL/PortNo
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        'ASCII mode
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property

        'ASCII mode
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' Same conversion for ASCII mode; setting it False leaves AsciiModePortNo as it
                ' was.
                Return myAsciiMode
            End Get
            Set(ByVal Value As Boolean)
                myAsciiMode = Value
            End Set
        End Property

        'ASCII Mode Port No.
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
