' Holds a TCP socket setting as six strings: an on/off flag and a port for each of plain, SSL/TLS
' and ASCII-mode use, with each flag stored as the text "True" or "False". XML serialization
' writes the String properties. The Boolean Is... properties read and write the same backing
' fields through CBool and Boolean-to-String conversion, and they are excluded from XML. Copy and
' Equals work field by field over the six String properties, so a fresh copy compares equal to its
' source until either one is changed.
Namespace AdminSetting.Network
<Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CTcpSocket

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Private members
    Private myEnable As String = "False"
    ''' <summary>
    ''' Port numbers are kept as text and start empty, and nothing in this class parses or
    ''' range-checks them.
    ''' </summary>
    Private myPortNo As String = ""
    Private myUserSslTsl As String = "False"
    Private mySslPortNo As String = ""
    Private myAsciiMode As String = "False"
    Private myAsciiModePortNo As String = ""

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Properties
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

#Region "Add_Ver1.5"
#Region "Copy(), Equals()"
    ''' <summary>
    ''' Returns a new instance with all six String properties assigned from this one. Strings are
    ''' immutable, so the copy shares no changeable state with its source.
    ''' </summary>
    Public Function Copy() As CTcpSocket
        'Copy()
        Dim ret As New CTcpSocket
        With ret
            .Enable = Enable
            .PortNo = PortNo
            .UserSslTsl = UserSslTsl
            .SslPortNo = SslPortNo
            .AsciiMode = AsciiMode
            .AsciiModePortNo = AsciiModePortNo
        End With
        Copy = ret
    End Function

    ''' <summary>
    ''' Compares the six String properties in order with String.Equals, which is ordinal and
    ''' case-sensitive, so "true" and "True" differ even though CBool reads both as True. The first
    ''' mismatch decides, and objInfo and each compared property must be non-Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
        'Equals()
        With objInfo
            If Enable.Equals(.Enable) = False Then
                Equals = False
            ElseIf PortNo.Equals(.PortNo) = False Then
                Equals = False
            ElseIf UserSslTsl.Equals(.UserSslTsl) = False Then
                Equals = False
            ElseIf SslPortNo.Equals(.SslPortNo) = False Then
                Equals = False
            ElseIf AsciiMode.Equals(.AsciiMode) = False Then
                Equals = False
            ElseIf AsciiModePortNo.Equals(.AsciiModePortNo) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
#End Region
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Functions
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool accepts "True" or "False" in any case, or numeric text; an empty or other
            ' string raises InvalidCastException.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' Assigning a Boolean to the String field stores "True" or "False", the same text the
            ' Enable property exposes.
            myEnable = Value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsUserSslTsl() As Boolean
        Get
            ' Same conversion rules as IsEnable, applied to the SSL/TLS flag field.
            Return CBool(myUserSslTsl)
        End Get
        Set(ByVal Value As Boolean)
            myUserSslTsl = Value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAsciiMode() As Boolean
        Get
            Return CBool(myAsciiMode)
        End Get
        Set(ByVal Value As Boolean)
            myAsciiMode = Value
        End Set
    End Property
#End Region
End Class
End Namespace
