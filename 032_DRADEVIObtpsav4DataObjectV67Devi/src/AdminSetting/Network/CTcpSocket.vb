' Holds TCP socket settings as strings, so the XML serializer writes them verbatim: three flags
' (Enable, UserSslTsl, AsciiMode) and three port strings. The flags are stored as the text "True"
' or "False". The XmlIgnore-marked Is* properties read and write them as Booleans, converting with
' CBool and CStr. Copy builds a fresh instance and assigns each string. Equals compares the
' strings in declaration order and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket
        Private myEnable As String
        Private myPortNo As String
        Private myUserSslTsl As String
        Private mySslPortNo As String
        Private myAsciiMode As String
        Private myAsciiModePortNo As String

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get

            Set(ByVal Value As String)
                Me.myEnable = Value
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
                Return Me.myUserSslTsl
            End Get

            Set(ByVal Value As String)
                Me.myUserSslTsl = Value
            End Set
        End Property
        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get

            Set(ByVal Value As String)
                Me.mySslPortNo = Value
            End Set
        End Property

        Public Property AsciiMode() As String
            Get
                Return Me.myAsciiMode
            End Get

            Set(ByVal Value As String)
                Me.myAsciiMode = Value
            End Set
        End Property
        Public Property AsciiModePortNo() As String
            Get
                Return Me.myAsciiModePortNo
            End Get

            Set(ByVal Value As String)
                Me.myAsciiModePortNo = Value
            End Set
        End Property

        Public Sub New()
            ' Flags start as "False", which the CBool getters can read on a new object. The three
            ' port strings start empty.
            Me.myEnable = "False"
            Me.myPortNo = ""
            ' CStr(False) yields "False", the same text as the literal used for Enable.
            myUserSslTsl = CStr(False)
            Me.mySslPortNo = ""
            myAsciiMode = CStr(False)
            Me.myAsciiModePortNo = ""
        End Sub

        Public Function Copy() As CTcpSocket
            Dim objCopy As New CTcpSocket
            With objCopy
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo
            End With

            Return objCopy
        End Function
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive. So "false" and "False" count as
                ' different here, even though CBool reads both as False.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                If Not Me.AsciiMode.Equals(.AsciiMode) Then Return False
                If Not Me.AsciiModePortNo.Equals(.AsciiModePortNo) Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, or numeric text where zero
                ' is False. Any other text, such as "On" or an empty string, throws
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False". A value set here therefore reads back
                ' unchanged through the getter and serializes in that form.
                Me.myEnable = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(Me.myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                Me.myUserSslTsl = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                Return CBool(Me.myAsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAsciiMode = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
