' Holds the raw TCP socket printing settings: a use switch and port, an SSL/TLS switch and port,
' and an ASCII-mode switch and port, all stored as strings for XML. The three switches start as
' "False", because the constructor assigns Boolean literals to String fields. The XmlIgnore'd Is*
' properties convert the switches with CBool and CStr, so each switch must hold text that CBool
' accepts. Copy and Equals go through the six fields in the same order.
Namespace AdminSetting.Network


    ''' <summary>
    ''' ＴＣＰソケット
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket


#Region "New"

        ''' <summary>
        ''' TCP socket基本
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' myEnable
            ' ＴＣＰソケットの利用 
            myEnable = False

            ' myPortNo
            ' ポート番号 
            myPortNo = ""

            ' myUserSslTsl
            ' SSL/TSLの利用
            myUserSslTsl = False

            ' mySslPortNo
            ' SSL/TSLポート番号 
            mySslPortNo = ""

            ' myAsciiMode
            ' RAW ASCII 印刷ポート
            myAsciiMode = False

            ' myAsciiModePortNo
            ' RAW ASCII 印刷ポート番号 
            myAsciiModePortNo = ""

        End Sub

#End Region

#Region "Member"
        ' TCP socket基本設定
        Private myEnable As String
        ''' <summary>
        ''' Port numbers start as "" and are plain text; no range check is made here.
        ''' </summary>
        Private myPortNo As String
        ''' <summary>
        ''' SSL/TLS switch, holding the same "True"/"False" text as Enable.
        ''' </summary>
        Private myUserSslTsl As String
        Private mySslPortNo As String
        ''' <summary>
        ''' ASCII-mode switch with the same text format; its port follows.
        ''' </summary>
        Private myAsciiMode As String
        Private myAsciiModePortNo As String
#End Region

#Region "Properties"

        ' ＴＣＰソケットの利用
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ' ポート番号 
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ' SSL/TSLの利用
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        ' SSL/TSLポート番号
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ' RAW ASCII 印刷ポート
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property

        ' RAW ASCII 印刷ポート番号
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property

#End Region


#Region "Methods"

        ''' <summary>
        ''' TCP socket基本一式のコピー
        ''' </summary>
        ''' <returns>コピーされたinterface</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTcpSocket

            ' Every field is a string, so plain assignment makes the copy share no mutable state
            ' with this object.
            Dim objInfo As New CTcpSocket

            With objInfo

                .Enable = Me.Enable

                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo

            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' ２つのinterfaceパラメーターの一致
        ''' </summary>
        ''' <param name="objInfo">比べるCTcpSocket</param>
        ''' <returns>TRUE=一致、FALSE=不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean


            ' objInfo and each field on this side must be non-Nothing. Comparison is
            ' case-sensitive, so "False" and "false" differ here even though CBool reads both as
            ' False.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False

                If Me.UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False

                If Me.AsciiMode.Equals(.AsciiMode) = False Then Return False
                If Me.AsciiModePortNo.Equals(.AsciiModePortNo) = False Then Return False

            End With

            Return True

        End Function


#End Region

#Region "Logic"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <remarks>PSAはDeviceのEnable</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, or numeric text ("0" is False,
                ' other numbers True); other text, such as "On", throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", which the getter reads back unchanged.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' UserSslTsl
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Same CBool/CStr conversion, applied to the SSL/TLS switch.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' AsciiMode
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' Same conversion, applied to the ASCII-mode switch.
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                myAsciiMode = CStr(Value)
            End Set
        End Property

#End Region

    End Class


End Namespace
