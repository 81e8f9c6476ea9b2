' Holds the OpenAPI print and scan settings under the XML type name OpenApi. They include an
' enable flag kept as "True"/"False" text, plain and secure port numbers, credentials, two
' SSL-related strings and a nested verification-strength object. Unlike the neighbouring classes,
' it has no Boolean wrapper properties, so callers read and write the raw strings. Copy clones the
' nested object through its own Copy and assigns the strings. Equals checks the same eight
' properties.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Openapi(印刷・スキャン)設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="OpenApi")> _
Public Class COpenAPISetting
        ''' <summary>
        ''' OpenApiの有効/無効
        ''' </summary>
        ''' <remarks></remarks>
        Private myOpenApiEnable As String = CType(False, String)

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Private myPortNo As String = ""

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserName As String = ""

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <remarks></remarks>
        Private myPassword As String = ""

        ''' <summary>
        ''' セキュアソケットレイヤー通信
        ''' </summary>
        ''' <remarks></remarks>
        Private mySsl As String = ""

        '検証強度設定
        Private myVerificationStrength As New Parameter.CVerificationStrength()

        ''' <summary>
        ''' Off(セキュアソケットレイヤー通信(SSL)を使用しない/SSL通信・通常通信の両方を許可)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OpenApiSsl_Off As String = "Off"
        ''' <summary>
        ''' SslOnly(セキュアソケットレイヤー通信(SSL)でのみ通信する)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        ''' <summary>
        ''' SslBoth(SSL通信・通常通信の両方を許可)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"
        ''' <summary>
        ''' One of the three OpenApiSsl_* strings, starting at Off. It is stored independently of
        ''' mySsl, and no code here keeps the two consistent.
        ''' </summary>
        Private myOpenApiSsl As String = OpenApiSsl_Off
        ''' <summary>
        ''' Secure port kept apart from myPortNo and empty by default. It is copied and compared
        ''' whatever OpenApiSsl holds.
        ''' </summary>
        Private mySslPortNo As String = ""

        ''' <summary>
        ''' OpenApiの有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OpenApiEnable() As String
            Get
                ' Returns "False" by default, the text CType(False, String) produces. Any string
                ' assigned is returned unchanged.
                Return myOpenApiEnable
            End Get
            Set(ByVal value As String)
                myOpenApiEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        ''' <summary>
        ''' パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                ' Stored, copied, compared and serialized as plain text like every other public
                ' property here.
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' セキュアソケットレイヤー通信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ssl() As String
            Get
                ' Empty by default, while OpenApiSsl starts at Off. The two are separate values.
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property

        ''' <summary>
        '''検証強度設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                ' Returns the held instance, so edits through the result change this object.
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                ' If Nothing is assigned, Copy and Equals throw NullReferenceException when they
                ' reach this property.
                myVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' Openapi(印刷・スキャン)用セキュアソケットレイヤー通信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OpenApiSsl() As String
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal value As String)
                ' Any string is accepted; only the three OpenApiSsl_* constants are defined for
                ' it.
                myOpenApiSsl = value
            End Set
        End Property

        ''' <summary>
        ''' SSL/TSLポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>
        '''  Create a copy of self.
        '''</summary>
        Public Function Copy() As COpenAPISetting
            ' Builds a new instance through the setters. VerificationStrength goes through its own
            ' Copy rather than being shared by reference, and the remaining seven values are
            ' immutable strings.
            Dim objInfo As COpenAPISetting = New COpenAPISetting()
            With objInfo
                .OpenApiEnable = OpenApiEnable
                .PortNo = PortNo
                .UserName = UserName
                .Password = Password
                .Ssl = Ssl
                .VerificationStrength = VerificationStrength.Copy()
                .OpenApiSsl = OpenApiSsl
                .SslPortNo = SslPortNo
            End With
            ' Returns the new instance; the source is not modified.
            Return objInfo
        End Function

        '''<summary>
        '''  Determines whether the specified COpenAPISetting instances are considered equal.
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            ' Ordinal, case-sensitive comparison that returns False at the first difference. It
            ' checks Ssl after OpenApiSsl, unlike Copy's order, but covers the same eight
            ' properties. A Nothing argument or field throws NullReferenceException.
            With objInfo
                If Not (OpenApiEnable.Equals(.OpenApiEnable)) Then Return False
                If Not (PortNo.Equals(.PortNo)) Then Return False
                If Not (UserName.Equals(.UserName)) Then Return False
                If Not (Password.Equals(.Password)) Then Return False
                If Not (VerificationStrength.Equals(.VerificationStrength)) Then Return False
                If Not (OpenApiSsl.Equals(.OpenApiSsl)) Then Return False
                If Not (Ssl.Equals(.Ssl)) Then Return False
                If Not (SslPortNo.Equals(.SslPortNo)) Then Return False
            End With
            ' Reached only when all eight comparisons match.
            Return True
        End Function

    End Class
End Namespace
