Namespace AdminSetting.Network
    '===============================================================================
    ''' <summary>
    ''' TCPソケット情報クラス
    ''' </summary>
    '''----------------------------------------------------------------------------
    ''' <vsixej>
    ''' <history>
    ''' </history>
    ''' </vsixej>
    <System.Xml.Serialization.XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket

#Region "プライベート変数"
        ''' <summary>
        ''' TCPソケットオプション設定(使用するかどうか)
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"

        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Private myPortNo As String = ""

        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' SSL/TLS　使用するかどうか
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserSslTsl As String = False

        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' SSL/TLS　ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Private mySslPortNo As String = ""

        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' ASCIIモード　使用するかどうか
        ''' </summary>
        ''' <remarks></remarks>
        Private myAsciiMode As String = False

        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' ASCIIモード　ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Private myAsciiModePortNo As String = ""
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' TCPソケットオプション設定(使用するかどうか)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                ' The port is kept as text, empty by default, and is not parsed or range-checked.
                ' The same holds for SslPortNo and AsciiModePortNo.
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' SSL/TLS　使用するかどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserSslTsl() As String
            Get
                ' The value is "True" or "False" text. It is separate from SslPortNo, which is
                ' stored even when this is "False".
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property
        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' SSL/TLS　ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' ASCIIモード　使用するかどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property
        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' ASCIIモード　ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        '===============================================================================
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        '''----------------------------------------------------------------------------
        ''' <vsixej>
        ''' <overview></overview>
        ''' <history>
        ''' </history>
        ''' </vsixej>
        Public Sub New()

        End Sub
#End Region

#Region "メソッド"
        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Copy()
        ' Input : new けし
        ' Output： 自クラス
        '-----------------------------------------------------------------------
        ' 機能  : Copyを行う
        ' <vsixej>
        ' <history>
        '  Date0：2009.9.25      Create     v3.0
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Function Copy() As CTcpSocket

            ' All six fields are strings, so assigning them gives an independent copy.
            Dim workDestination As CTcpSocket = New CTcpSocket
            With workDestination
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With
            Return workDestination
        End Function
        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Equals()
        ' Input :  objInfo：検査値--CTcpSocket
        ' Output:  =しているかのフラグ--Boolean
        '-----------------------------------------------------------------------
        ' 機能  : =による比較
        ' <vsixej>
        ' <history>
        ' Date0：2009.9.25      Create     v3.0
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean

            With objInfo
                ' Stops at the first difference. objInfo must not be Nothing.
                If Not Enable.Equals(.Enable) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                ' Ordinal comparison, so "False" and "false" differ here although IsUserSslTsl
                ' reads both as False.
                If Not UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not SslPortNo.Equals(.SslPortNo) Then Return False
                If Not AsciiMode.Equals(.AsciiMode) Then Return False
                If Not AsciiModePortNo.Equals(.AsciiModePortNo) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "プロパティ（変換用）"
        ''' <summary>
        ''' TCPソケットオプション設定(使用するかどうか)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and other text throws
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr stores "True" or "False", so Equals sees the same text after a round trip
                ' through this view.
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' SSL/TLS　使用するかどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' The field is initialised from the Boolean False, which Visual Basic converts to
                ' the text "False". CBool therefore reads False on a new instance instead of
                ' throwing.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' TCPソケットオプション設定（「有効」時）
        ''' ASCIIモード　使用するかどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' The field starts as the text "False" converted from a Boolean. Empty or other
                ' text would make CBool throw InvalidCastException.
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                myAsciiMode = CStr(Value)
            End Set
        End Property
#End Region

    End Class
End Namespace
