' Keeps six string settings for XML serialization: an enable flag, plain and SSL port numbers, a
' user name, a password and an SSL setting. Unlike the neighbouring classes it has no Boolean Is*
' views, so callers read and write the flag texts directly. Copy shares the immutable strings in a
' new instance, and the typed Equals compares them field by field.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' オープンAPI設定を表すクラス（「管理設定-ネットワーク機能-オープンAPI設定」設定画面用）
    ''' </summary>
    <XmlType(NameSpace:="DataObjectV23.Device.AdminSetting.Network")> _
    Public Class COpenAPISetting

        ''' <summary>
        ''' Only OpenApiEnable starts as "False"; Ssl starts as an empty string rather than a
        ''' Boolean word.
        ''' </summary>
        Private myOpenApiEnable As String = "False"
        Private myPortNo As String = ""
        Private myUserName As String = ""
        Private myPassword As String = ""
        Private mySsl As String = ""
        Private mySslPortNo As String = ""

#Region " プロパティ "

        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Ports are held as text and not range-checked or parsed anywhere in this class.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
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


#End Region

#Region " コンストラクタ "

        Public Sub New()
        End Sub

#End Region

#Region " 機能 "

        Public Function Copy() As COpenAPISetting
            Dim result As New COpenAPISetting
            With result
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .SslPortNo = Me.SslPortNo
            End With
            Return result
        End Function

        ''' <summary>
        ''' Every field, the password included, is compared ordinally and case-sensitively, with
        ''' False returned at the first difference. A field of this instance set to Nothing throws
        ''' NullReferenceException, while one set to Nothing only in objInfo gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo
                If Me.OpenApiEnable.Equals(.OpenApiEnable) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.Ssl.Equals(.Ssl) = False Then Return False
                If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
