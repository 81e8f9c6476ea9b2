' Holds the TCP socket settings as strings for XML serialization under the type name TcpSocket: an
' enable flag, a plain port, a forced SSL/TLS flag and port, and a forced ASCII mode flag and
' port. The three flags store "True"/"False" text that the XmlIgnore'd Is* properties convert with
' CBool and CStr. The ports stay as unvalidated text. Copy and Equals cover the same six values,
' so a new field must be added to both.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
''' <summary>
''' 機能：TCP Socket 設定項目クラス
''' 備考：
''' </summary>
<XmlType(TypeName:="TcpSocket")> _
Public Class CTcpSocket

#Region " Property宣言"

    ''' <summary>
    ''' TCP Socket使用設定
    ''' </summary>
    Private myEnable As String = "False"

    ''' <summary>
    ''' 通信ポート番号
    ''' </summary>
    Private myPortNo As String = ""

    ''' <summary>
    ''' SSL/TLS通信を強制
    ''' </summary>
    Private myUserSslTsl As String = CStr(False)


    ''' <summary>
    ''' SSL/TLS通信ポート番号
    ''' </summary>
    Private mySslPortNo As String = ""

    ''' <summary>
    ''' ASCIIモード強制
    ''' </summary>
    Private myAsciiMode As String = CStr(False)

    ''' <summary>
    ''' ASCIIモード強制ポート番号
    ''' </summary>
    Private myAsciiModePortNo As String = ""

#End Region

#Region " Method"

    ''' <summary>
    ''' インスタンスをコピーする。
    ''' </summary>
    ''' <returns>コピー元のクローンインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTcpSocket

        ' All six values are immutable strings, so direct assignment yields a copy that shares
        ' nothing mutable with the source.
        Dim Clone As New CTcpSocket
        With Clone
            .Enable = Enable
            .PortNo = PortNo
            .UserSslTsl = UserSslTsl
            .SslPortNo = SslPortNo
            .AsciiMode = AsciiMode
            .AsciiModePortNo = AsciiModePortNo
        End With

        Copy = Clone

    End Function

    ''' <summary>
    ''' 設定情報の比較を行う。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致、False:不一致</returns>
    ''' <remarks></remarks>
    Public Shadows Function Equals(ByVal objInfo As CTcpSocket) As Boolean

        ' Uses Shadows, so it is used only for a CTcpSocket-typed argument, and Nothing throws.
        ' The ordinal comparison means "false" and "False" differ here, though both convert the
        ' same way in the Is* getters.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.PortNo.Equals(.PortNo) Then Return False
            If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
            If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
            If Not Me.AsciiMode.Equals(.AsciiMode) Then Return False
            If Not Me.AsciiModePortNo.Equals(.AsciiModePortNo) Then Return False
        End With

        ' Reached only when all six values matched.
        Return True

    End Function

#End Region

#Region " State Property(IsHogehoge)"

    ''' <summary>
    ''' TCP Socket使用
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool accepts "True"/"False" in any case and numeric text, but throws
            ' InvalidCastException for an empty string or words like "On".
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr writes "True" or "False", matching the defaults.
            myEnable = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' SSL/TLS通信を強制
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsUserSslTsl() As Boolean
        Get
            ' The field defaults to CStr(False), that is "False", so reading a new instance does
            ' not throw.
            Return CBool(myUserSslTsl)
        End Get
        Set(ByVal Value As Boolean)
            myUserSslTsl = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' ASCIIモード強制
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsAsciiMode() As Boolean
        Get
            ' Same conversion rule; a non-Boolean, non-numeric AsciiMode string throws here.
            Return CBool(myAsciiMode)
        End Get
        Set(ByVal Value As Boolean)
            myAsciiMode = CStr(Value)
        End Set
    End Property

#End Region

#Region " Property Property宣言"

    ''' <summary>
    ''' TCP Socket使用
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable

        End Get
        Set(ByVal Value As String)
            myEnable = Value

        End Set
    End Property

    ''' <summary>
    ''' 通信ポート番号
    ''' </summary>
    Public Property PortNo() As String
        Get
            ' Empty by default; the port is neither parsed nor range-checked.
            Return myPortNo

        End Get
        Set(ByVal Value As String)
            myPortNo = Value

        End Set
    End Property

    ''' <summary>
    ''' SSL/TLS通信を強制
    ''' </summary>
    Public Property UserSslTsl() As String
        Get
            Return myUserSslTsl

        End Get
        Set(ByVal Value As String)
            ' Any text is accepted here; IsUserSslTsl throws later if CBool cannot convert it.
            myUserSslTsl = Value

        End Set
    End Property

    ''' <summary>
    ''' SSL/TLS通信ポート番号
    ''' </summary>
    Public Property SslPortNo() As String
        Get
            Return mySslPortNo

        End Get
        Set(ByVal Value As String)
            mySslPortNo = Value

        End Set
    End Property

    ''' <summary>
    ''' ASCIIモード強制
    ''' </summary>
    Public Property AsciiMode() As String
        Get
            Return myAsciiMode

        End Get
        Set(ByVal Value As String)
            myAsciiMode = Value

        End Set
    End Property

    ''' <summary>
    ''' ASCIIモード強制ポート番号
    ''' </summary>
    Public Property AsciiModePortNo() As String
        Get
            ' Unlike the flags, this port has no Boolean or numeric wrapper.
            Return myAsciiModePortNo

        End Get
        Set(ByVal Value As String)
            myAsciiModePortNo = Value

        End Set
    End Property
#End Region

End Class
End Namespace
