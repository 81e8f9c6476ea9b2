' Holds TCP socket settings: an enable flag, a plain port, an SSL/TLS flag with its own port, and
' an ASCII mode flag with its own port. All are stored as text and serialized under the type name
' TcpSocket. The three flags use "True"/"False" text, which the XmlIgnore Is... properties turn
' into Booleans with CBool and CStr. Copy and Equals cover all six string properties.
Namespace AdminSetting.Network
    ''' <summary>
    ''' TCP Socket
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Ports are kept as text and start empty. No range check happens here, so "" or
        ''' non-numeric text is stored as given.
        ''' </summary>
        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' CStr(False) evaluates to "False", the same text the Enable field uses, so all three
        ''' flags start in the form the Is... properties expect.
        ''' </summary>
        Private myUserSslTsl As String = CStr(False)
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property
        Private mySslPortNo As String = ""
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "False" like UserSslTsl; its Boolean view is IsAsciiMode.
        ''' </summary>
        Private myAsciiMode As String = CStr(False)
        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property
        Private myAsciiModePortNo As String = ""
        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Parameterless constructor for XmlSerializer.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copied class</returns>
        Public Function Copy() As CTcpSocket
            Try
                Dim obj As New CTcpSocket()

                With obj
                    ' All members are immutable strings, so plain assignment yields a copy
                    ' independent of the source.
                    .Enable = Me.Enable
                    .PortNo = Me.PortNo
                    .UserSslTsl = Me.UserSslTsl
                    .SslPortNo = Me.SslPortNo
                    .AsciiMode = Me.AsciiMode
                    .AsciiModePortNo = Me.AsciiModePortNo
                End With

                Return obj
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">target instance</param>
        ''' <returns>True/False</returns>
        ''' <remarks>True - equals 
        ''' False - not equal</remarks>
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            Try
                With objInfo
                    ' Text is compared ordinally, so "False" and "false" differ here even though
                    ' IsEnable reads both as False.
                    If Not Me.Enable.Equals(.Enable) OrElse _
                       Not Me.PortNo.Equals(.PortNo) OrElse _
                       Not Me.UserSslTsl.Equals(.UserSslTsl) OrElse _
                       Not Me.SslPortNo.Equals(.SslPortNo) OrElse _
                       Not Me.AsciiMode.Equals(.AsciiMode) OrElse _
                       Not Me.AsciiModePortNo.Equals(.AsciiModePortNo) _
                   Then
                        Return False
                    End If

                End With
                Return True
            Finally

            End Try


        End Function

#Region "XmlIgnore"
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get

                ' CBool reads "True"/"False" in any case, as well as numeric text. Any other
                ' stored text, such as an empty string, raises InvalidCastException.
                Return CBool(myEnable)


            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get

                Return CBool(myUserSslTsl)


            End Get
            Set(ByVal Value As Boolean)
                ' Setting always writes "True" or "False", restoring the exact form the defaults
                ' use.
                myUserSslTsl = CStr(Value)
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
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
