' Holds TCP socket settings as strings that XML serialization writes under the type name
' TcpSocket: an enable flag, a port, SSL use, an SSL port, ASCII mode and its port. Three of the
' flags also have Boolean views marked XmlIgnore, and these read and write the same backing
' fields, so the serialized text and the Boolean properties stay in step. Copy and Equals work
' field by field, so a caller can keep a copy of the settings and later test whether anything was
' edited.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    '''     <para>[UDS連携フレーム]TCP/IP用TCP Socket設定</para>
    '''     <para>Version : 3.0</para>
    ''' </summary>
    <XmlTypeAttribute(TypeName:="TcpSocket")> _
    Public Class CTcpSocket

#Region "変数"
        ''' <summary>TCP Socket設定が有効であるか示す文字列</summary>
        Private myEnable As String
        Private myPortNo As String
        Private myUserSslTsl As String
        Private mySslPortNo As String
        Private myAsciiMode As String
        Private myAsciiModePortNo As String
#End Region


#Region "プロパティ"
        ''' <summary>TCP Socket設定が有効であるか示す文字列</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
            Get
                Return myPortNo
            End Get
        End Property
        ''' <summary>SSL使用TSL</summary>
        Public Property UserSslTsl() As String
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
            Get
                Return myUserSslTsl
            End Get
        End Property
        ''' <summary>SSLポート番号</summary>
        Public Property SslPortNo() As String
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
            Get
                Return mySslPortNo
            End Get
        End Property
        ''' <summary>ASCIIモード</summary>
        Public Property AsciiMode() As String
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
            Get
                Return myAsciiMode
            End Get
        End Property
        ''' <summary>ASCIIモードLPRポート番号</summary>
        Public Property AsciiModePortNo() As String
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
            Get
                Return myAsciiModePortNo
            End Get
        End Property
#End Region

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The flags start as the text "False" (CStr(False) gives the same text), which CBool
            ' in the Is... getters can parse. The ports start empty.
            myEnable = "False"
            myPortNo = ""
            myUserSslTsl = CStr(False)
            mySslPortNo = ""
            myAsciiMode = CStr(False)
            myAsciiModePortNo = ""
        End Sub


        ''' <summary>クローン作成メソッド</summary>
        ''' <returns>コピーされた自身のクローン</returns>
        Public Function Copy() As CTcpSocket
            ' Strings are immutable, so copying the references gives an independent clone. The
            ' constructor's defaults on tmp are all overwritten below.
            Dim tmp As CTcpSocket = New CTcpSocket()
            With tmp
                .Enable = Me.Enable                      ' TCP Socket設定が有効であるか示す文字列
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo
            End With
            Return tmp
        End Function

        ''' <summary>同値比較メソッド</summary>
        ''' <param name="objInfo">設定情報格納クラスオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                ' objInfo and every string on this instance must be non-null, because each check
                ' calls Equals on Me's value. The comparison is ordinal, so "False" and "false"
                ' differ here even though CBool treats them alike. The checks stop at the first
                ' mismatch.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                If Me.AsciiMode.Equals(.AsciiMode) = False Then Return False
                If Me.AsciiModePortNo.Equals(.AsciiModePortNo) = False Then Return False
            End With

            Return True
        End Function

#Region " I/F互換用 "

        ''' <summary>
        ''' TCP Socket設定が有効であるか示す文字列
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", the same text
                ' form the constructor uses.
                myEnable = Value
            End Set
            Get
                ' CBool parses "True" and "False" in any letter case. Text it cannot convert, such
                ' as an empty string assigned through Enable, raises InvalidCastException.
                Return CBool(myEnable)
            End Get
        End Property
        ''' <summary>SSL使用TSL</summary>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", so a later Equals against an instance built by the
                ' constructor matches when the value is False.
                myUserSslTsl = Value
            End Set
            Get
                Return CBool(myUserSslTsl)
            End Get
        End Property
        ''' <summary>ASCIIモード</summary>
        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Set(ByVal Value As Boolean)
                ' Like the other Boolean setters, this converts the value to text in the shared
                ' field that AsciiMode exposes.
                myAsciiMode = Value
            End Set
            Get
                Return CBool(myAsciiMode)
            End Get
        End Property
#End Region

    End Class
End Namespace
