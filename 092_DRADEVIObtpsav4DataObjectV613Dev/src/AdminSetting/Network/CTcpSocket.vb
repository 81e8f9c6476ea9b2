' Holds the TCP socket reception options: a plain-port switch and port, an SSL/TLS switch and
' port, and an ASCII-mode switch and port, each kept as a string for XML serialization. The
' switches are stored as "True" or "False" and read through the XmlIgnore Is* properties with
' CBool. The port numbers stay as text and start empty. Copy and Equals cover all six strings;
' with no nested objects, the copy shares nothing mutable with the original.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' TCP Socket クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="TcpSocket")>
    Public Class CTcpSocket
        ''' <summary>
        ''' CStr(False) and Boolean.FalseString both give "False", so all three switches start in
        ''' the same form that CBool can read back, and all three ports start empty.
        ''' </summary>
        Public Sub New()

            ''' TCP Socket方式の受信を有効にする
            ''' bool = String: default="False"
            Me.myEnable = Boolean.FalseString


            ''' Port No.
            ''' Min="1" Max="65535", step="1"(内部の設定値のピッチ), UnitType="None"  Default=""
            Me.myPortNo = ""

            ''' SSL/TLS（ユーザー）方式の受信を有効にする
            ''' bool = String:  Default="False"
            myUserSslTsl = CStr(False)

            ''' SSL Port No.
            ''' Default=""
            mySslPortNo = ""

            ''' ASCIIモードを使用する
            ''' bool = String:  Default="False"
            myAsciiMode = CStr(False)

            ''' ASCII Port No.
            ''' Default=""
            myAsciiModePortNo = ""

        End Sub

#Region "Member Variables"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' Port No.
        ''' </summary>
        Private myPortNo As String

        ''' <summary>
        ''' ユーザー用 SSL　Enable
        ''' </summary>
        Private myUserSslTsl As String


        ''' <summary>
        ''' SSL Port No.
        ''' </summary>
        Private mySslPortNo As String

        ''' <summary>
        ''' ASCIIモード使用
        ''' </summary>
        Private myAsciiMode As String


        ''' <summary>
        ''' ASCII Port No.
        ''' </summary>
        Private myAsciiModePortNo As String
#End Region

#Region "Public Property"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Port No.
        ''' </summary>
        Public Property PortNo() As String
            Get
                ' Port text is not parsed or checked when set.
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー用 SSL Enable
        ''' </summary>
        Public Property UserSslTsl() As String
            Get
                ' Switch for SSL/TLS user reception; IsUserSslTsl is its Boolean view.
                Return Me.myUserSslTsl
            End Get
            Set(ByVal Value As String)
                Me.myUserSslTsl = Value
            End Set
        End Property


        ''' <summary>
        ''' SSL Port No.
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' ASCIIモード使用
        ''' </summary>
        Public Property AsciiMode() As String
            Get
                Return Me.myAsciiMode
            End Get
            Set(ByVal value As String)
                Me.myAsciiMode = value
            End Set
        End Property

        ''' <summary>
        ''' ASCII Port No.
        ''' </summary>
        Public Property AsciiModePortNo() As String
            Get
                Return Me.myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                Me.myAsciiModePortNo = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Six string assignments. Strings cannot be changed in place, so the copy is fully
        ''' independent.
        ''' </summary>
        Public Function Copy() As CTcpSocket
            Return New CTcpSocket() With {
                .Enable = Me.Enable,
                .PortNo = Me.PortNo,
                .UserSslTsl = Me.UserSslTsl,
                .SslPortNo = Me.SslPortNo,
                .AsciiMode = Me.AsciiMode,
                .AsciiModePortNo = Me.AsciiModePortNo
            }
        End Function


        ''' <summary>
        ''' Ordinal, case-sensitive comparison of the six strings that returns at the first
        ''' difference; for example, a port of "80" and one of " 80" differ. objInfo and this
        ''' instance's strings must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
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

#Region "Public Properties"
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, as well as numeric text; an empty
                ' or other string raises InvalidCastException. The setter writes "True" or
                ' "False".
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value.ToString
            End Set
        End Property
        <XmlIgnore()>
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Same conversion for the SSL/TLS switch; it does not affect SslPortNo.
                Return CBool(Me.myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                Me.myUserSslTsl = value.ToString()
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsAsciiMode() As Boolean
            Get
                ' Same conversion for ASCII mode; AsciiModePortNo is left as it is.
                Return CBool(Me.myAsciiMode)
            End Get
            Set(ByVal value As Boolean)
                Me.myAsciiMode = value.ToString
            End Set
        End Property
#End Region

    End Class
End Namespace
