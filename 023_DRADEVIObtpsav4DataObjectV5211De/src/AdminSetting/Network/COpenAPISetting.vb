' Holds the Open API connection settings, including credentials, ports and two separate SSL texts,
' serialized under the XML type name OpenApi. Defaults come only from field initializers, applied
' through the parameterless constructor that VB supplies. Copy duplicates the nested
' VerificationStrength through its own Copy, and Equals compares all eight properties.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <Xml.Serialization.XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting
        ''' <summary>
        ''' OpenApiEnable starts as "False" text, while the other text fields start empty. The class
        ''' has no Boolean wrapper for it, so callers read the text directly.
        ''' </summary>
        Private myOpenApiEnable As String = "False"
        Private myPortNo As String = ""
        Private myUserName As String = ""
        Private myPassword As String = ""
        Private mySsl As String = ""
        ''' <summary>
        ''' Ssl starts empty and OpenApiSsl starts as "Off". The two are stored, copied and compared
        ''' as separate values, and nothing in this class keeps them in step.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength
        '20070404追加-
        Private myOpenApiSsl As String = OpenApiSsl_Off
        '-------------
        Private mySslPortNo As String = ""
        '通信暗号化 プロパティBegin
        Public Const OpenApiSsl_Off As String = "Off"
        ''' <summary>
        ''' OpenApiSsl takes one of these three texts, and its setter stores any text unchecked.
        ''' </summary>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"
        '通信暗号化 プロパティEnd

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
        ''' <summary>証明書の検証設定</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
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

        ''' <summary>
        ''' Assigns all eight values: strings by assignment, and VerificationStrength through its
        ''' own Copy so that the result does not share it with the source.
        ''' </summary>
        Public Function Copy() As COpenAPISetting
            Dim objNewInfo As New COpenAPISetting
            With objNewInfo
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .VerificationStrength = Me.VerificationStrength.Copy
                .OpenApiSsl = Me.OpenApiSsl
                .SslPortNo = Me.SslPortNo
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Uses ordinal, case-sensitive text comparison, with VerificationStrength compared through
        ''' its own Equals. OpenApiSsl is checked before Ssl, a different order from Copy, which
        ''' does not change the result. A Nothing argument or field throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo
                If (Me.OpenApiEnable.Equals(.OpenApiEnable) = False) Then Return False
                If (Me.PortNo.Equals(.PortNo) = False) Then Return False
                If (Me.UserName.Equals(.UserName) = False) Then Return False
                If (Me.Password.Equals(.Password) = False) Then Return False
                If (Me.VerificationStrength.Equals(.VerificationStrength) = False) Then Return False
                'New 20070404 暗号化設定
                If (Me.OpenApiSsl.Equals(.OpenApiSsl) = False) Then Return False
                If (Me.Ssl.Equals(.Ssl) = False) Then Return False
                If (Me.SslPortNo.Equals(.SslPortNo) = False) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
