' Holds Open API access settings under the XML type name OpenApi. These are an enable flag, two
' port numbers, credentials, two SSL strings and a nested Parameter.CVerificationStrength. Every
' value except the nested part is a plain string with no validation, so the class only stores and
' moves data. Copy duplicates the strings and takes the nested part from its own Copy. Equals
' checks each member and stops at the first difference.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting

        ''' <summary>
        ''' These are the intended values for OpenApiSsl. Its setter does not check that an assigned
        ''' value is one of the three.
        ''' </summary>
        Public Const OpenApiSsl_Off As String = "Off"
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"

#Region "Properties"
        ''' <summary>
        ''' Boolean text with a default of "False". No Boolean view exists in this class, so callers
        ''' parse it themselves.
        ''' </summary>
        Private myOpenApiEnable As String = "False"
        Public Property OpenApiEnable() As String
            Get
                Return Me.myOpenApiEnable
            End Get
            Set(ByVal value As String)
                Me.myOpenApiEnable = value
            End Set
        End Property
        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property
        Private myUserName As String = ""
        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal value As String)
                Me.myUserName = value
            End Set
        End Property
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property
        ''' <summary>
        ''' Ssl and OpenApiSsl are separate strings. Neither setter updates the other, and Equals
        ''' checks both.
        ''' </summary>
        Private mySsl As String = ""
        Public Property Ssl() As String
            Get
                Return Me.mySsl
            End Get
            Set(ByVal value As String)
                Me.mySsl = value
            End Set
        End Property
        Private myVerificationStrength As New Parameter.CVerificationStrength
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                Me.myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' Starts at OpenApiSsl_Off, so a new instance reports SSL off until a value is set or
        ''' deserialized.
        ''' </summary>
        Private myOpenApiSsl As String = OpenApiSsl_Off
        Public Property OpenApiSsl() As String
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal Value As String)
                myOpenApiSsl = Value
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
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Function"
        Public Function Copy() As COpenAPISetting
            Dim obj As New COpenAPISetting
            With obj
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                ' The nested part is set from its own Copy call instead of sharing the current
                ' reference.
                .VerificationStrength = Me.VerificationStrength.Copy
                .OpenApiSsl = Me.OpenApiSsl
                .SslPortNo = Me.SslPortNo
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Checks OpenApiSsl before Ssl, unlike the declaration order. That order only decides
        ''' which check returns first, not the result. Strings compare ordinally and
        ''' case-sensitively. objInfo and this instance's members must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo
                If Not Me.OpenApiEnable.Equals(.OpenApiEnable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.UserName.Equals(.UserName) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.OpenApiSsl.Equals(.OpenApiSsl) Then Return False
                If Not Me.Ssl.Equals(.Ssl) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
