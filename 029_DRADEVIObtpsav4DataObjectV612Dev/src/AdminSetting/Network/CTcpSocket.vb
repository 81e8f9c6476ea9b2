' Holds TCP socket settings as six strings for XML serialization. Three of them are boolean flags,
' and each flag also has a Boolean wrapper that is excluded from the XML. The wrappers and the
' string properties share the same fields. Option Strict On forbids implicit conversions, which is
' why the wrappers convert explicitly with CBool and CStr. Copy and Equals work on the stored text
' only, so two records can mean the same flags and still compare unequal.
Option Strict On
Namespace AdminSetting.Network
    ''' <summary>TCP Socketの情報を取得します。</summary>
    <System.Xml.Serialization.XmlType("TcpSocket")> _
Public Class CTcpSocket

        ''' <summary>有効無効</summary>
        Private myEnable As String

        ''' <summary>ポート番号</summary>
        Private myPortNo As String

        ''' <summary>ユーザーがセットしたSSL/TLS </summary>
        Private myUserSslTsl As String

        ''' <summary>SSL/TLSのポートNo</summary>
        Private mySslPortNo As String

        ''' <summary>ASCIIモード </summary>
        Private myAsciiMode As String

        ''' <summary>ASCIIモードのポートNo</summary>
        Private myAsciiModePortNo As String

        '----------
        ' プロパティ
        '----------

        ''' <summary>有効無効</summary>
        ''' <value>有効無効</value>
        ''' <returns>有効無効</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get

            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>ポート番号</summary>
        ''' <value>ポート番号</value>
        ''' <returns>ポート番号</returns>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get

            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>ユーザーがセットしたSSL/TLS</summary>
        ''' <value>ユーザーがセットしたSSL/TLS</value>
        ''' <returns>Userがセットしたssl/tls</returns>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get

            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property


        ''' <summary>ユーザーがセットしたSSL/TLSのポートNo</summary>
        ''' <value>ユーザーがセットしたSSL/TLSのポートNo</value>
        ''' <returns>ユーザーがセットしたSSL/TLSのポートNo</returns>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property


        ''' <summary>ASCIIモード</summary>
        ''' <value>ASCIIモード</value>
        ''' <returns>ASCIIモード</returns>
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property

        ''' <summary>ASCIIモードポートNo</summary>
        ''' <value>ASCIIモードポートNo</value>
        ''' <returns>ASCIIモードポートNo</returns>
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get

            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property

        ''' <summary>コンストラクタ。</summary>
        Public Sub New()

            ' All three flags start as "False", since Boolean.FalseString and CStr(False) give the
            ' same text, and the wrappers can parse that value. The three port fields start empty.
            myEnable = Boolean.FalseString
            myPortNo = String.Empty
            myUserSslTsl = CStr(False)
            mySslPortNo = String.Empty
            myAsciiMode = CStr(False)
            myAsciiModePortNo = String.Empty

        End Sub

        ''' <summary>値のコピーを行います。</summary>
        Public Function Copy() As CTcpSocket

            ' Copies all six string references through the setters. Because String is immutable,
            ' the result does not change when this object is later edited.
            Dim returnInfo As New CTcpSocket

            With returnInfo
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo

            End With

            Return returnInfo

        End Function

        ''' <summary>等価判定を行います。</summary>
        ''' <param name="objInfo">比較するデータ。</param>
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean

            ' The comparison is ordinal and case-sensitive. A field holding "true" and one holding
            ' "True" are unequal here, although CBool reads both as True. A Nothing field on this
            ' instance raises NullReferenceException, while one on objInfo yields False.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                If Not Me.AsciiMode.Equals(.AsciiMode) Then Return False
                If Not Me.AsciiModePortNo.Equals(.AsciiModePortNo) Then Return False
            End With

            ' Returned only after all six fields match.
            Return True

        End Function

        ''' <summary>Enable</summary>
        <System.Xml.Serialization.XmlIgnore()> _
             Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case. Text it cannot convert, such
                ' as the empty string, raises InvalidCastException, so Enable must hold a
                ' convertible value before this is read.
                Return CBool(myEnable)
            End Get

            Set(ByVal Value As Boolean)
                ' CStr writes the canonical "True" or "False". Setting IsEnable = True on a record
                ' whose Enable was "true" changes the text, so Equals against an unmodified copy
                ' then returns False.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>UserSslTsl</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Uses the same parsing rule as IsEnable: the SSL/TLS flag text must be
                ' convertible, or InvalidCastException is raised.
                Return CBool(myUserSslTsl)
            End Get

            Set(ByVal Value As Boolean)
                ' Normalizes the stored SSL/TLS flag text to "True" or "False".
                myUserSslTsl = CStr(Value)
            End Set
        End Property

        ''' <summary>AsciiMode</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' Reads the ASCII mode flag with the same CBool rule. The default "False" gives
                ' False.
                Return CBool(myAsciiMode)
            End Get

            Set(ByVal Value As Boolean)
                ' Writes back "True" or "False" through CStr, replacing whatever spelling was
                ' stored before.
                myAsciiMode = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
