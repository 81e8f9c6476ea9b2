' Holds TCP socket settings as six strings: an enable switch, a plain port, an SSL/TLS switch with
' its own port, and an ASCII mode switch with its own port. The three switches hold the text
' "True" or "False". Each switch has a Boolean view, kept out of XML, that converts with CBool on
' read and stores the Boolean's text on write. Copy and Equals cover only the six string
' properties, so the Boolean views are handled through their backing text.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the object when reading
        ''' XML.
        ''' </summary>
        Public Sub New()
        End Sub

        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the port as text with no range or format check; it is empty until set.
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
        ''' Assigning the Boolean False to a String field stores the text "False", the same default
        ''' as myEnable.
        ''' </summary>
        Private myUserSslTsl As String = False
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

        Private myAsciiMode As String = False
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

#Region " 共通関数 "
        ''' <summary>
        ''' オブジェクトのインスタンスを生成
        ''' </summary>
        ''' <returns>生成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTcpSocket
            Dim objNew As CTcpSocket
            objNew = New CTcpSocket
            With objNew
                ' Each value is a string and strings are immutable, so assigning the same
                ' references is enough for an independent copy.
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With
            Copy = objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を自身と比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同じ/False=異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                ' Uses ordinal, case-sensitive comparison, so "True" and "true" differ here even
                ' though IsEnable reads both as True. A Nothing argument or a Nothing property on
                ' this object raises NullReferenceException.
                If Not Enable.Equals(.Enable) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not SslPortNo.Equals(.SslPortNo) Then Return False
                If Not AsciiMode.Equals(.AsciiMode) Then Return False
                If Not AsciiModePortNo.Equals(.AsciiModePortNo) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Enable's Func"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the text without regard to case and also accepts numbers. For
                ' example, "true" and "1" give True and "0" gives False, while "On" or an empty
                ' string raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal bln As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", which CBool
                ' reads back unchanged.
                myEnable = bln
            End Set
        End Property
#End Region

#Region "UserSslTsl's Func"
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Follows the same conversion as IsEnable. Text set directly through UserSslTsl
                ' must be something CBool can parse, or reading this property raises
                ' InvalidCastException.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal bln As Boolean)
                myUserSslTsl = bln
            End Set
        End Property
#End Region

#Region "AsciiMode's Func"
        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' Follows the same conversion as IsEnable. AsciiMode text that CBool cannot parse
                ' makes this getter raise InvalidCastException.
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal bln As Boolean)
                myAsciiMode = bln
            End Set
        End Property
#End Region

    End Class
End Namespace
