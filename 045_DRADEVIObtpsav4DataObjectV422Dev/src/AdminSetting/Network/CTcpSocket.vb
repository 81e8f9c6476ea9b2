' Holds TCP socket settings as strings for XmlSerializer. There is an enable flag and a port, an
' SSL/TLS flag with its own port, and an ASCII mode flag with its own port. The three flags also
' have XmlIgnore Boolean views that convert the same backing fields with CBool and CStr, so the
' string and Boolean forms always agree. Copy duplicates all six strings. Equals compares them in
' order with ordinal String.Equals and returns False at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Serialized under the XML type name TcpSocket.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="TcpSocket")> _
    Public Class CTcpSocket
        ' Enable
        Private myEnable As String = "False"
        ' ポート番号
        Private myPortNo As String = ""
        ' UserSslTsl
        Private myUserSslTsl As String = CType(False, String)
        ' SslPortNo
        Private mySslPortNo As String = ""

        ' AsciiMode
        Private myAsciiMode As String = CType(False, String)
        ' AsciiModePortNo
        Private myAsciiModePortNo As String = ""

#Region "<プロパティ>"

        ''' <summary>機能設定:Enable</summary>
        Public Property Enable() As String
            Get
                ' Defaults to "False", which IsEnable converts with CBool.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>機能設定:PortNo</summary>
        Public Property PortNo() As String
            Get
                ' The port is kept as text and is empty by default; nothing here parses or
                ' range-checks it.
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>UserSslTsl</summary>
        Public Property UserSslTsl() As String
            Get
                ' Initialized by CType(False, String), which yields "False", the same text as
                ' myEnable's default.
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property
        ''' <summary>SslPortNo</summary>
        Public Property SslPortNo() As String
            Get
                ' The SSL port is stored independently of PortNo, and no check stops the two from
                ' holding the same number.
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>AsciiMode</summary>
        Public Property AsciiMode() As String
            Get
                ' Also initialized to "False" through CType, so IsAsciiMode reads False on a new
                ' instance.
                Return myAsciiMode
            End Get
            Set(ByVal value As String)
                myAsciiMode = value
            End Set
        End Property
        ''' <summary>AsciiModePortNo</summary>
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal value As String)
                myAsciiModePortNo = value
            End Set
        End Property

#End Region

        '*********************************************************************************
        'Method  :New
        'Function:コンストラクタ
        'Argument:なし
        'Return  :なし   
        'Comment :TcpSocket初期化処理 ※手動入力
        '*********************************************************************************
        Public Sub New()

        End Sub
        '*********************************************************************************
        'Method  :Copy
        'Function:インスタンス内容複製
        'Argument:なし
        'Return  :CTcpSocket   
        'Comment :インスタンスのコピー
        '*********************************************************************************
        Public Function Copy() As CTcpSocket
            ' The result is a new instance carrying the same six strings; strings are immutable,
            ' so sharing them is enough.
            Dim myInstance As CTcpSocket = New CTcpSocket
            With myInstance
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With
            Return myInstance
        End Function
        '*********************************************************************************
        'Method  :Equals
        'Function:情報比較
        'Argument:CTcpSocket:判定情報
        'Return  :Boolean.True:同一,False:非同一
        'Comment :プロパティ同士比較を行う
        '*********************************************************************************
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            ' objInfo must not be Nothing, and this instance's strings must be non-null, because
            ' String.Equals is called on them.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                ' The comparison is case-sensitive: "False" and "false" differ here although CBool
                ' treats them alike.
                If UserSslTsl.Equals(.UserSslTsl) = False Then
                    Return False
                End If
                If SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                End If
                If AsciiMode.Equals(.AsciiMode) = False Then
                    Return False
                End If
                If AsciiModePortNo.Equals(.AsciiModePortNo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

#Region "Public Property"
        ''' <summary>
        ''' XmlIgnore keeps these Boolean views out of the XML, so only the string forms are
        ''' serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool throws InvalidCastException on text it cannot convert, such as an empty
                ' string; the flags start as "False", so a new instance reads False.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", matching the form of the defaults.
                myEnable = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Reads the same field as UserSslTsl, so a value set through either property is
                ' seen by the other.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' The conversion matches the other two flags, applied to myAsciiMode.
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal value As Boolean)
                myAsciiMode = CStr(value)
            End Set
        End Property
#End Region

    End Class
End Namespace
