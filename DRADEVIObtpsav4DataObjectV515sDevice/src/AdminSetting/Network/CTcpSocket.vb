Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Raw socket port settings. Flags are kept as the text "True"/"False", since CStr(False) gives
    ''' "False". Port numbers are free text and stay empty until set.
    ''' </summary>
    <XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket
#Region "変数定義"

        Private myEnable As String = "False"
        ''' <summary>
        ''' Empty means no port has been set. Nothing here checks that the text is numeric or in
        ''' range.
        ''' </summary>
        Private myPortNo As String = ""
        Private myUserSslTsl As String = CStr(False)
        Private mySslPortNo As String = ""
        Private myAsciiMode As String = CStr(False)
        Private myAsciiModePortNo As String = ""
#End Region

#Region "プロパティ"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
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
#End Region

#Region "コンストラクタ"

        Public Sub New()
        End Sub

#End Region

#Region "メソッド"

        Public Function Copy() As CTcpSocket
            Dim wkObj As New CTcpSocket
            With wkObj

                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo

            End With
            Return wkObj
        End Function

        ''' <summary>
        ''' Compares the stored text, not the flags, so "true" and "True" differ here although
        ''' IsEnable reads both as true. objInfo must not be Nothing.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean

            With objInfo

                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If

                If Not UserSslTsl.Equals(.UserSslTsl) Then
                    Return False
                End If

                If Not SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If

                If Not AsciiMode.Equals(.AsciiMode) Then
                    Return False
                End If

                If Not AsciiModePortNo.Equals(.AsciiModePortNo) Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

#Region "追加プロパティ"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case, or a numeric string where "0" is false
                ' and "2" is true. Anything else, such as "On" or "", throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes "True" or "False", so a value set here reads back through CBool.
                myEnable = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal Value As Boolean)
                myAsciiMode = CStr(Value)
            End Set
        End Property
#End Region

    End Class
End Namespace
