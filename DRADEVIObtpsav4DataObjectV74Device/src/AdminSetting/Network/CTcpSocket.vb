' Keeps the raw TCP socket settings: an enable flag, the main port, an SSL/TLS switch with its
' port, and an ASCII mode switch with its port, all stored as strings. Copy and Equals work over
' the six strings. Three XmlIgnore Boolean properties convert the switch strings with CBool and
' CStr.
Namespace AdminSetting.Network
    ''' <summary>
    ''' The serializer uses TcpSocket as this type's XML name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="TcpSocket")> Public Class CTcpSocket
        ''' <summary>
        ''' 使用する(true/false）
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' ポート番号（1～65535 固定9100）
        ''' </summary>
        Private myPortNo As String = ""

        ''' <summary>
        ''' ユーザーインストール可（SSL/TLS）
        ''' </summary>
        Private myUserSslTsl As String = False

        ''' <summary>
        ''' SSL/TLSポート番号（1～65535）
        ''' </summary>
        Private mySslPortNo As String = ""

        ''' <summary>
        ''' Asciiモード
        ''' </summary>
        Private myAsciiMode As String = False

        ''' <summary>
        ''' Asciiモードポート番号（1～65535）
        ''' </summary>
        Private myAsciiModePortNo As String = ""

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Port numbers stay text. Equals compares them ordinally, so "9100" and " 9100" differ.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' myUserSslTsl starts as "False": its initializer assigns the Boolean False, which Visual
        ''' Basic converts to that text, the same form CStr writes in IsUserSslTsl.
        ''' </summary>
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
        ''' <summary>
        ''' myAsciiMode is initialized the same way, so a new object reads False from IsAsciiMode.
        ''' </summary>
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

        Public Sub New()

        End Sub

        ''' <summary>
        ''' All six members are strings, so assigning them gives a new object that no later change
        ''' to this one can reach.
        ''' </summary>
        Public Function Copy() As CTcpSocket
            Dim objNewValue As New CTcpSocket

            objNewValue.Enable = Me.Enable
            objNewValue.PortNo = Me.PortNo
            objNewValue.UserSslTsl = Me.UserSslTsl
            objNewValue.SslPortNo = Me.SslPortNo
            objNewValue.AsciiMode = Me.AsciiMode
            objNewValue.AsciiModePortNo = Me.AsciiModePortNo

            Return objNewValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither may this object's strings. The comparison is
        ''' ordinal, so "True" and "true" differ here even though CBool reads both as True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return False
                End If
                If (Not (Me.PortNo.Equals(.PortNo))) Then
                    Return False
                End If
                If (Not (Me.UserSslTsl.Equals(.UserSslTsl))) Then
                    Return False
                End If
                If (Not (Me.SslPortNo.Equals(.SslPortNo))) Then
                    Return False
                End If
                If (Not (Me.AsciiMode.Equals(.AsciiMode))) Then
                    Return False
                End If
                If (Not (Me.AsciiModePortNo.Equals(.AsciiModePortNo))) Then
                    Return False
                End If
            End With
            Return True
        End Function

#Region "Definitions of Boolean-type property"
        ''' <summary>
        ''' CBool accepts "True" or "False" in any letter case, and numeric text where "0" gives
        ''' False and other numbers give True. Empty or other text throws InvalidCastException, so
        ''' this getter fails if Enable was set to "".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True", which keeps the field in a form that CBool reads back.
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Uses the same CBool/CStr conversion, over myUserSslTsl.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Uses the same conversion over myAsciiMode.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsAsciiMode() As Boolean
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
