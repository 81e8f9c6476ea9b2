' Holds the Open API access settings as strings plus a nested verification-strength object,
' serialized under the type name OpenApi. The strings cover port numbers, user name, password and
' the SSL choices. The constructor sets every field to a value other than Nothing, which Copy and
' Equals need because they call methods on each field directly. Copy duplicates the nested object
' through its own Copy and shares the immutable strings. Equals compares all eight fields and
' stops at the first mismatch. OpenApiEnable has no Boolean helper property here and remains plain
' text.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network

    ''' <summary>
    ''' Open API設定を表すクラス
    ''' </summary>
    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting

        'Openapi通信制御
        Public Const OpenApiSsl_Off As String = "Off"
        ''' <summary>
        ''' SslOnly and SslBoth, together with OpenApiSsl_Off above, are the values this class names
        ''' for OpenApiSsl. The OpenApiSsl setter accepts any string.
        ''' </summary>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' Open APIの使用 有効/無効
        ''' </summary>
        Private myOpenApiEnable As String

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        Private myPortNo As String

        ''' <summary>
        ''' User Name
        ''' </summary>
        Private myUserName As String

        ''' <summary>
        ''' Password
        ''' </summary>
        Private myPassword As String

        ''' <summary>
        ''' SSL/TLS
        ''' </summary>
        Private mySsl As String

        ''' <summary>
        ''' Verification Strength
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength

        ''' <summary>
        ''' Open APIの暗号通信に使用する設定
        ''' </summary>
        Private myOpenApiSsl As String

        ''' <summary>
        ''' SSL/TLSポート番号
        ''' </summary>
        Private mySslPortNo As String


        ''' <summary>
        ''' Open APIの使用 有効/無効 プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>Open APIの使用 有効/無効</returns>
        ''' <remarks>Open APIの使用 有効/無効 プロパティー</remarks>
        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号 プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>ポート番号</returns>
        ''' <remarks>ポート番号 プロパティー</remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' User Name プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>User Name</returns>
        ''' <remarks>User Name プロパティー</remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        ''' <summary>
        ''' Password プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>Password</returns>
        ''' <remarks>Password プロパティー</remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' SSL/TLS プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>SSL/TLS</returns>
        ''' <remarks>SSL/TLS プロパティー</remarks>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property

        ''' <summary>
        ''' Verification Strength プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>Verification Strength</returns>
        ''' <remarks>Verification Strength プロパティー</remarks>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' Open APIの暗号通信に使用する設定 プロパティー
        ''' </summary>
        Public Property OpenApiSsl() As String
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal Value As String)
                myOpenApiSsl = Value
            End Set
        End Property

        ''' <summary>SSL/TLSポート番号プロパティー</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' COpenAPISettingクラスのインスタンスを新しく生成します
        ''' </summary>
        Public Sub New()
            ' OpenApiEnable starts as "False", the same spelling CStr(False) produces. Ssl is a
            ' separate free-text field from OpenApiSsl, and it starts empty rather than at Off.
            myOpenApiEnable = "False"
            myPortNo = ""
            myUserName = ""
            myPassword = ""
            mySsl = ""
            ' The nested object is created here so that Copy and Equals can call it. Setting
            ' VerificationStrength to Nothing makes both of them throw NullReferenceException.
            myVerificationStrength = New CVerificationStrength
            ' OpenApiSsl is the only field here whose default comes from a named constant.
            myOpenApiSsl = OpenApiSsl_Off
            mySslPortNo = ""
        End Sub

        ''' <summary>
        ''' インスタンス内のプロパティの内容で同じ値を持つ COpenAPISettingの新しいインスタンスを作成します
        ''' </summary>
        ''' <returns>新しいインスタンス</returns>
        ''' <remarks> インスタンス内のプロパティの内容で同じ値を持つ COpenAPISettingの新しいインスタンスを作成します</remarks>
        Public Function Copy() As COpenAPISetting
            ' The new instance starts with the constructor defaults, and all eight fields are then
            ' overwritten from this one.
            Dim objItem As New COpenAPISetting
            With objItem
                .OpenApiEnable = OpenApiEnable
                .PortNo = PortNo
                .UserName = UserName
                ' The password is copied as text like the other strings. It also takes part in
                ' Equals, so two settings that differ only in their password are unequal.
                .Password = Password
                .Ssl = Ssl
                ' The nested object goes through its own Copy rather than being assigned, so the
                ' copy shares the source's object only if that method returns it.
                .VerificationStrength = VerificationStrength.Copy()
                .OpenApiSsl = OpenApiSsl
                .SslPortNo = SslPortNo
            End With
            Return objItem
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:同じインスタンス False:異なるインスタンス</returns>
        ''' <remarks>比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            ' objInfo must not be Nothing, and neither may this instance's fields; a Nothing field
            ' on objInfo only yields False. String comparison is ordinal, so "SslOnly" and
            ' "sslonly" differ. The nested object is judged by its own Equals.
            With objInfo
                If OpenApiEnable.Equals(.OpenApiEnable) = False Then
                    Return False
                End If
                If PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If UserName.Equals(.UserName) = False Then
                    Return False
                End If
                If Password.Equals(.Password) = False Then
                    Return False
                End If
                If VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If
                If OpenApiSsl.Equals(.OpenApiSsl) = False Then
                    Return False
                End If
                If Ssl.Equals(.Ssl) = False Then
                    Return False
                End If
                If SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                End If
            End With
            ' Reached only when all eight fields have matched.
            Return True
        End Function

    End Class

End Namespace
