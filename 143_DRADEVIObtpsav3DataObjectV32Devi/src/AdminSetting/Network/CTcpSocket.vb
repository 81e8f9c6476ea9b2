' Holds the TCP socket interface settings: an on/off switch with its port, an SSL/TLS choice with
' its own port, and an ASCII mode with its own port, all kept as strings for XML serialization.
' The constructor sets the three switches to "False" and the ports to empty text. Copy duplicates
' every field, and Equals compares them in order. The Is* Boolean properties are excluded from XML
' and read and write the same string fields as the switches.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")>
    Public Class CTcpSocket
        'TCP Socket i/F有効/無効
        Private myEnable As String
        'TCP Socket ポート番号
        Private myPortNo As String
        'TCP Socket SSL/TSL選択 (iPad対応)
        Private myUserSslTsl As String
        'TCP Socket SSL/TSLポート番号 (iPad)
        Private mySslPortNo As String
        'TCP Socket ASCII Modeポート選択 (感熱対応)
        Private myAsciiMode As String
        'TCP Socket ASCII Modeポート番号 (感熱)
        Private myAsciiModePortNo As String

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Ports are compared as text, so "9100" and "09100" count as different in Equals.
        ''' </summary>
        Public Property PortNo() As String
            Get
                PortNo = myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        '(iPad対応)
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property

        '(iPad対応)
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        '(感熱対応)
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal value As String)
                myAsciiMode = value
            End Set
        End Property

        '(感熱対応)
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal value As String)
                myAsciiModePortNo = value
            End Set
        End Property

        ''' <summary>
        ''' CStr(False) produces "False", the same text as the literal used for Enable, so all three
        ''' switches start alike and read as False.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myPortNo = ""
            myUserSslTsl = CStr(False)
            mySslPortNo = ""
            myAsciiMode = CStr(False)
            myAsciiModePortNo = ""
        End Sub

        ''' <summary>
        ''' Every field is a string, so plain field-by-field assignment already gives an independent
        ''' copy.
        ''' </summary>
        Public Function Copy() As CTcpSocket
            Dim objInfo As New CTcpSocket

            With objInfo
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' The argument and all values on both sides must be non-Nothing. Comparison is ordinal and
        ''' case-sensitive, so "False" and "false" differ here even though IsEnable reads both as
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Equals = False
                ElseIf Not PortNo.Equals(.PortNo) Then
                    Equals = False
                ElseIf Not UserSslTsl.Equals(.UserSslTsl) Then
                    Equals = False
                ElseIf Not SslPortNo.Equals(.SslPortNo) Then
                    Equals = False
                ElseIf Not AsciiMode.Equals(.AsciiMode) Then
                    Equals = False
                ElseIf Not AsciiModePortNo.Equals(.AsciiModePortNo) Then
                    Equals = False
                Else
                    Equals = True
                End If
            End With
        End Function

        <XmlIgnoreAttribute()>
        Public Property IsEnable() As Boolean
            Get
                ' Parses by VB conversion rules: "True" or "False" in any case, or numeric text.
                ' Any other text, including empty, throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", matching the spelling the constructor uses.
                myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CType(myUserSslTsl, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = CStr(value)
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property IsAsciiMode() As Boolean
            Get
                Return CType(myAsciiMode, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myAsciiMode = CStr(value)
            End Set
        End Property

    End Class

End Namespace
