' Holds the TCP socket settings of the network admin data as strings, so XmlSerializer writes each
' one as text. The settings are a plain port, an SSL/TLS port and an ASCII-mode port, each paired
' with an on/off flag. Boolean views of the three flags convert to and from those strings and are
' excluded from XML, so only the string form is serialized. Copy returns an independent instance
' and Equals compares field by field, so an edited copy can be checked against the original.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
    Public Class CTcpSocket

#Region "Private Property"
        Private myEnable As String = "False"
        Private myPortNo As String = ""
        ''' <summary>
        ''' False is a Boolean here; assigning it to a String field stores the text "False", the
        ''' same starting value as myEnable.
        ''' </summary>
        Private myUserSslTsl As String = False
        Private mySslPortNo As String = ""
        Private myAsciiMode As String = False
        Private myAsciiModePortNo As String = ""
#End Region

#Region "Public Property"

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

#Region "Public Method"

        ''' <summary>
        ''' Strings are immutable, so copying each reference yields an instance whose later edits
        ''' cannot affect this one.
        ''' </summary>
        Public Function Copy() As CTcpSocket
            'Create Instance
            Dim objCopy As New CTcpSocket

            'Copy
            With objCopy
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' Compares the six strings with String.Equals, which is ordinal and case-sensitive, so
        ''' "false" and "False" count as different; objInfo and every string on this side must be
        ''' non-Nothing or a NullReferenceException is raised.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean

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

#End Region

        ''' <summary>
        ''' CType accepts "True" or "False" in any case and throws InvalidCastException for text
        ''' that is neither a boolean nor a number, such as an empty string; the setter writes back
        ''' "True" or "False". XmlIgnore keeps this view out of the XML so Enable alone carries the
        ''' value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable, applied to the SSL/TLS flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CType(Me.myUserSslTsl, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myUserSslTsl = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAsciiMode() As Boolean
            Get
                Return CType(Me.myAsciiMode, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAsciiMode = Value
            End Set
        End Property

    End Class
End Namespace
