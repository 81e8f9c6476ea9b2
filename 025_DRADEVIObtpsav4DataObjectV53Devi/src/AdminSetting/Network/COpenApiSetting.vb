' Holds the OpenAPI connection settings under the XML type name "OpenApi". The enable flag, port,
' credentials and SSL options are kept as strings, and certificate verification is kept in a child
' CVerificationStrength object that the constructor creates. Copy copies the strings directly and
' copies the child through its own Copy. Equals compares all eight serialized properties and stops
' at the first difference.
Option Strict Off
Option Explicit On 

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting

        ''' <summary>
        ''' myOpenApiEnable holds "True"/"False" text, but this class has no Boolean wrapper for it,
        ''' so callers convert it themselves.
        ''' </summary>
        Private myOpenApiEnable As String
        Private myPortNo As String
        Private myUserName As String
        Private myPassword As String
        Private mySsl As String
        Private myVerificationStrength As CVerificationStrength
        Private myOpenApiSsl As String
        Private mySslPortNo As String

        ''' <summary>
        ''' Values expected in OpenApiSsl; the default is OpenApiSsl_Off. The property accepts any
        ''' string.
        ''' </summary>
        Public Const OpenApiSsl_Off As String = "Off"        'SSL 通信 OFF
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"       'SSL 通信のみ
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"       'SSL 通信 ON

        Public Property OpenApiEnable() As String
            Get
                OpenApiEnable = myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property


        Public Property PortNo() As String
            Get
                PortNo = myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property


        Public Property UserName() As String
            Get
                UserName = myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property


        Public Property Password() As String
            Get
                Password = myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property


        Public Property Ssl() As String
            Get
                Ssl = mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property


        Public Property VerificationStrength() As CVerificationStrength
            Get
                VerificationStrength = myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property


        Public Property OpenApiSsl() As String
            Get
                OpenApiSsl = myOpenApiSsl
            End Get
            Set(ByVal Value As String)
                myOpenApiSsl = Value
            End Set
        End Property


        Public Property SslPortNo() As String
            Get
                SslPortNo = mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property


        Public Sub New()
            '変数初期化
            myOpenApiEnable = "False"
            myPortNo = ""
            myUserName = ""
            myPassword = ""
            mySsl = ""
            myVerificationStrength = New CVerificationStrength
            ' The separate mySsl field starts empty and has no constants of its own, unlike
            ' myOpenApiSsl.
            myOpenApiSsl = OpenApiSsl_Off
            mySslPortNo = ""
        End Sub

        ''' <summary>
        ''' Returns a new instance. The strings are assigned directly, and VerificationStrength is
        ''' copied through its own Copy so the two instances do not share it.
        ''' </summary>
        Public Function Copy() As COpenAPISetting
            Dim objInfo As COpenAPISetting
            Dim bufOpenApi As COpenAPISetting

            objInfo = New COpenAPISetting

            bufOpenApi = objInfo
            With bufOpenApi
                .OpenApiEnable = OpenApiEnable
                .PortNo = PortNo
                .UserName = UserName
                .Password = Password
                .Ssl = Ssl
                .VerificationStrength = VerificationStrength.Copy()
                .OpenApiSsl = OpenApiSsl
                .SslPortNo = SslPortNo
            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' Needs objInfo and every property here to be non-Nothing. It compares UserName and
        ''' Password ordinally and case-sensitively like the other strings, and VerificationStrength
        ''' through its own Equals, returning False at the first mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            Dim buf As COpenAPISetting

            buf = objInfo
            If Not OpenApiEnable.Equals(buf.OpenApiEnable) Then Return False
            If Not PortNo.Equals(buf.PortNo) Then Return False
            If Not UserName.Equals(buf.UserName) Then Return False
            If Not Password.Equals(buf.Password) Then Return False
            If Not VerificationStrength.Equals(buf.VerificationStrength) Then Return False
            If Not OpenApiSsl.Equals(buf.OpenApiSsl) Then Return False
            If Not Ssl.Equals(buf.Ssl) Then Return False
            If Not SslPortNo.Equals(buf.SslPortNo) Then Return False
            buf = Nothing

            Return True
        End Function

    End Class
End Namespace
