' Holds the raw TCP socket printing settings: three on/off flags and three port numbers, all
' stored as text. The flags use "True"/"False" text. The Is* properties, hidden from XML, convert
' between that text and Boolean with Visual Basic's implicit conversions. Copy and Equals go over
' the same six properties.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <Xml.Serialization.XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket

        Private myEnable As String = "False"
        ''' <summary>
        ''' Port numbers start as empty text, and nothing here parses or range-checks them.
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>
        ''' Initialized from the Boolean literal False, which Visual Basic converts to the text
        ''' "False". It therefore matches myEnable's default, and IsUserSslTsl reads it as False.
        ''' </summary>
        Private myUserSslTsl As String = False
        Private mySslPortNo As String = ""
        ''' <summary>
        ''' This gets the same Boolean-to-text initialization, so AsciiMode starts as "False".
        ''' </summary>
        Private myAsciiMode As String = False
        Private myAsciiModePortNo As String = ""

#Region "プロパティ"
        '';<summary> RAW経由印刷＆スキャンTwain 機能を使用する/しない</summary>
        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property
        '';<summary> ポート番号</summary>
        Public Property PortNo As String
            Get
                Return myPortNo
            End Get
            Set(value As String)
                myPortNo = value
            End Set
        End Property
        '';<summary> ユーザ定義を無効にする/しない</summary>
        Public Property UserSslTsl As String
            Get
                Return myUserSslTsl
            End Get
            Set(value As String)
                myUserSslTsl = value
            End Set
        End Property
        '';<summary> SSLポート番号</summary>
        Public Property SslPortNo As String
            Get
                Return mySslPortNo
            End Get
            Set(value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary> 通信ポート設定Raw ASCII モード</summary>
        Public Property AsciiMode As String
            Get
                Return myAsciiMode
            End Get
            Set(value As String)
                myAsciiMode = value
            End Set
        End Property

        ''' <summary> 通信ポート設定Raw ASCII モード - ポート番号 </summary>
        Public Property AsciiModePortNo As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(value As String)
                myAsciiModePortNo = value
            End Set
        End Property
#End Region

#Region "メソッド(Copy,Equals)"
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CTcpSocket
            ' Every member is a string, and strings are immutable, so plain assignment gives a
            ' copy whose later changes do not reach the source.
            Dim objClone As New CTcpSocket()
            With objClone
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With
            Return objClone
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(objInfo As CTcpSocket) As Boolean
            ' Stops at the first differing property using ordinal String.Equals; a Nothing
            ' argument throws NullReferenceException.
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

#Region "プロパティ(Is,IsNot)"
        ' RAW経由印刷 機能を使用する/しない
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' "True"/"False" in any case or numeric text parse, while anything else, including
                ' an empty string, throws InvalidCastException. The setter writes "True" or
                ' "False".
                Return Me.myEnable
            End Get
            Set(value As Boolean)
                Me.myEnable = value
            End Set
        End Property

        ' ユーザー定義を無効にする/しない
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Reads UserSslTsl with the same implicit conversion, so its "False" default gives
                ' False.
                Return Me.myUserSslTsl
            End Get
            Set(value As Boolean)
                Me.myUserSslTsl = value
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                ' AsciiMode goes through the same conversion; a value set through the string
                ' property must stay Boolean-parsable for this getter.
                Return Me.myAsciiMode
            End Get
            Set(value As Boolean)
                Me.myAsciiMode = value
            End Set
        End Property
#End Region
    End Class
End Namespace
