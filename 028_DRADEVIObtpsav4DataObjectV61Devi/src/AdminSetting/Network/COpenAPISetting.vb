' Holds the OpenAPI access settings: an enable flag, port, user name, password, a
' verification-strength child object, and SSL mode and port. Copy builds a new instance, assigning
' the seven strings directly and taking the child through its own Copy. Equals checks the same
' eight members and returns False at the first difference. There are no Boolean views, so callers
' compare the raw strings, such as OpenApiSsl against the constants below.
Imports System
Imports System.Xml.Serialization


Namespace AdminSetting.Network
    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting
        ''' <summary>
        ''' The enable flag uses "True"/"False" text, while the SSL mode uses the OpenApiSsl_
        ''' constants.
        ''' </summary>
        Private myOpenApiEnable As String = "False"
        Private myPortNo As String = ""
        Private myUserName As String = ""
        Private myPassword As String = ""
        ''' <summary>
        ''' Two SSL members coexist: Ssl defaults to "" and OpenApiSsl defaults to "Off". Copy and
        ''' Equals handle each of them independently.
        ''' </summary>
        Private mySsl As String = ""
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>
        ''' The initializer refers to a constant declared further down, which constants allow.
        ''' </summary>
        Private myOpenApiSsl As String = OpenApiSsl_Off
        Private mySslPortNo As String = ""

        ''' <summary>
        ''' OpenApiSsl takes one of Off, SslOnly or SslBoth. The setter does not restrict input to
        ''' these values.
        ''' </summary>
        Public Const OpenApiSsl_Off As String = "Off"
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' OpenAPI<BR/>
        ''' 必須<BR/>
        ''' IWS:デフォルトOFF<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' ポート番号<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' ユーザー名<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        ''' <summary>
        ''' パスワード<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' (SSLは非対応)<BR/>
        ''' SSL<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property
        ''' <summary>
        ''' 検証強度<BR/>
        ''' 検証強度（鍵長）<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' SSL通信設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OpenApiSsl() As String
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal Value As String)
                myOpenApiSsl = Value
            End Set
        End Property
        ''' <summary>
        ''' SSL通信ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        '===========================================================================
        '== メソッド名   : Copy
        '== 処理概要     : 自クラスのデータを別のインスタンスにコピーする
        '== 引  数       : なし
        '== 返  値       : COpenAPISetting
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Function Copy() As COpenAPISetting
            ' Seven string members are assigned directly because strings are immutable. Only
            ' VerificationStrength goes through a Copy call, which throws NullReferenceException
            ' if that property was set to Nothing.
            Dim objTarget As New COpenAPISetting

            With objTarget
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .VerificationStrength = Me.VerificationStrength.Copy
                .OpenApiSsl = Me.OpenApiSsl
                .SslPortNo = Me.SslPortNo
            End With

            Return objTarget
        End Function
        '===========================================================================
        '== メソッド名   : Equals
        '== 処理概要     : 比較する(MyClass 同士)
        '== 引  数       : なし
        '== 返  値       : True:一致 False:不一致
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean

            ' Password is compared like any other string, ordinally and case-sensitively. Ssl is
            ' checked after OpenApiSsl, which is a different order from Copy but covers the same
            ' eight members. An argument typed as Object goes to Object.Equals instead, which
            ' compares references.
            With objInfo
                If Not (Me.OpenApiEnable.Equals(.OpenApiEnable)) = True Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) = True Then Return False
                If Not (Me.UserName.Equals(.UserName)) = True Then Return False
                If Not (Me.Password.Equals(.Password)) = True Then Return False
                ' At this step the result comes from the child's own Equals.
                If Not (Me.VerificationStrength.Equals(.VerificationStrength)) = True Then Return False
                If Not (Me.OpenApiSsl.Equals(.OpenApiSsl)) = True Then Return False
                If Not (Me.Ssl.Equals(.Ssl)) = True Then Return False
                If Not (Me.SslPortNo.Equals(.SslPortNo)) = True Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
