' Holds raw TCP socket printing settings as strings under the type name "TcpSocket": a switch, a
' port, the SSL/TLS choice and its port, and ASCII mode and its port. Three XmlIgnore Boolean
' properties convert to and from the stored text through VB's implicit conversion. They work only
' while that text is "True", "False" or numeric. Copy produces an independent instance, and Equals
' compares all six strings to detect edits.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket
        ''' <summary>TCP/IP[on/off]</summary>
        Private myEnable As String
        ''' <summary>ポート番号,DPM_DA_MIB::NETWORK_HOOD_MIB:tcpSsocketPortNo DEFAULT:9100</summary>
        Private myPortNo As String
        ''' <summary>SSL/TLSを使用 (False:ユーザー設定を優先/True:常に使用)</summary>
        Private myUserSslTsl As String
        ''' <summary>ポート番号(SSL/TLS),DPM_DA_MIB::NETWORK_HOOD_MIB:tcpSsocketSslPortNo DEFAULT:53631</summary>
        Private mySslPortNo As String
        ''' <summary>ASCIIの簡易印刷モード[on/off]</summary>
        Private myAsciiMode As String
        ''' <summary>ポート番号(ASCIIの簡易印刷),DPM_DA_MIB::NETWORK_HOOD_MIB:tcpsocketAsciiPortNo DEFAULT:9101</summary>
        Private myAsciiModePortNo As String

        Sub New()
            ' Boolean.FalseString and False.ToString both yield "False", so all three switches
            ' start in the same text form. All three ports start as "".
            myEnable = Boolean.FalseString
            myPortNo = ""
            myUserSslTsl = False.ToString
            mySslPortNo = ""
            myAsciiMode = False.ToString
            myAsciiModePortNo = ""
        End Sub

        Public Function Copy() As CTcpSocket

            ' Every member is an immutable string, so plain assignment gives a fully independent
            ' copy.
            Dim objAns As New CTcpSocket
            With objAns
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With
            Return objAns

        End Function

        ''' <summary>
        ''' The comparison is ordinal, so port text "9100" and " 9100" differ. objInfo and the
        ''' fields on this side must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                If Me.AsciiMode.Equals(.AsciiMode) = False Then Return False
                If Me.AsciiModePortNo.Equals(.AsciiModePortNo) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The implicit conversion needs Option Strict Off and throws InvalidCastException
                ' if the stored text is "" or "On". The setter stores "True" or "False".
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' The port number is kept as text with no numeric or range check.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' This uses the same String-to-Boolean conversion as IsEnable, and the field
                ' starts as "False", so it reads False on a new instance.
                Return myUserSslTsl
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = Value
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

        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' This uses the same conversion, so AsciiMode must hold Boolean or numeric text
                ' before this is read.
                Return myAsciiMode
            End Get
            Set(ByVal Value As Boolean)
                myAsciiMode = Value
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

    End Class

End Namespace
