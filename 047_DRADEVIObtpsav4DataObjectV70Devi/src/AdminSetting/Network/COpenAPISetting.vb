' Holds OpenAPI connection settings as strings, plus a nested certificate verification object. The
' constructor assigns every field, so a new instance has no Nothing strings and starts with the
' SSL method Off. Copy transfers each value to a new instance and calls Copy on the verification
' object. Equals compares all eight values and returns False at the first difference. The
' OpenApiSsl constants name the three methods the OpenApiSsl property is meant to hold.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' OpenAPI設定クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' Declared    2011/07/06
    ''' </history>
    ''' ----------------------------------------------------------------------------

    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting

        Public Sub New()
            ' All fields are set here rather than at declaration. OpenApiEnable starts as the text
            ' "False", and the other strings except OpenApiSsl start empty.
            myOpenApiEnable = "False"
            myPortNo = ""
            myUserName = ""
            myPassword = ""
            mySsl = ""
            ' The verification object exists from construction, so Copy and Equals can call it
            ' unless a setter later assigns Nothing.
            myVerificationStrength = New Parameter.CVerificationStrength()
            ' The default SSL method is Off. SslOnly and SslBoth are the other defined values.
            myOpenApiSsl = OpenApiSsl_Off
            mySslPortNo = ""
        End Sub

#Region " Member Variables "
        ''' <summary>有効・無効属性</summary>
        Private myOpenApiEnable As String
        ''' <summary>ポート番号属性</summary>
        Private myPortNo As String
        ''' <summary>ユーザー名最大63文字</summary>
        Private myUserName As String
        ''' <summary>パスワード</summary>
        Private myPassword As String
        ''' <summary>SSL 有効・無効属性</summary>
        Private mySsl As String
        ''' <summary>証明書検証レベル設定</summary>
        Private myVerificationStrength As Parameter.CVerificationStrength
        ''' <summary>OpenAPI SSL暗号化方式</summary>
        Private myOpenApiSsl As String
        ''' <summary>OpenAPI SSL暗号化方式 Off</summary>
        Public Const OpenApiSsl_Off As String = "Off"
        ''' <summary>OpenAPI SSLの場合のみSSLポートを使用して接続 On</summary>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        ''' <summary>OpenAPI SSLとSSL以外の場合でSSLポートを使用して接続 On</summary>
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"
        ''' <summary>SSLプロトコル時。使用するポート番号</summary>
        Private mySslPortNo As String
#End Region

#Region " Properties "

        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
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

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals treat the password like any other string field, so two settings that
        ''' differ only in password are unequal.
        ''' </summary>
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

        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        Public Property OpenApiSsl() As String
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal Value As String)
                myOpenApiSsl = Value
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

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 複製処理。
        ''' </summary>
        ''' <returns>コピーした新しいオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2011/07/08
        ''' </history>
        ''' ----------------------------------------------------------------------------
        Public Function Copy() As COpenAPISetting

            Dim objClone As New COpenAPISetting()
            objClone.OpenApiEnable = OpenApiEnable
            objClone.PortNo = PortNo
            objClone.UserName = UserName
            objClone.Password = Password
            objClone.Ssl = Ssl
            ' Copies the nested object, so the clone and the original do not share one
            ' verification object.
            objClone.VerificationStrength = VerificationStrength.Copy()
            objClone.OpenApiSsl = OpenApiSsl
            objClone.SslPortNo = SslPortNo

            Return objClone

        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 比較処理。
        ''' </summary>
        ''' <returns>True：等しい False:等しくない</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2011/07/08
        ''' </history>
        ''' ----------------------------------------------------------------------------
        ''' <param name="objInfo">比較対象</param>
        Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean

            ' A Nothing argument throws NullReferenceException at the first member access.
            With objInfo
                If Not OpenApiEnable.Equals(.OpenApiEnable) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not UserName.Equals(.UserName) Then Return False
                If Not Password.Equals(.Password) Then Return False
                ' The nested object is checked before OpenApiSsl and Ssl. The order only changes
                ' which comparison ends the method, not the result.
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not OpenApiSsl.Equals(.OpenApiSsl) Then Return False
                If Not Ssl.Equals(.Ssl) Then Return False
                If Not SslPortNo.Equals(.SslPortNo) Then Return False
            End With

            ' Reached only when all eight values match.
            Return True

        End Function

    End Class

End Namespace
