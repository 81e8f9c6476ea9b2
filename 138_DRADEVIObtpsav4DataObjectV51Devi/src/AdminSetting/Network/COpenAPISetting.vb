' Holds the OpenAPI service settings: an enable flag, ports, user name and password, SSL settings
' and a nested verification-strength object, all prepared for XmlSerializer. Copy assigns the
' seven strings directly and clones the nested object through its own Copy. Equals checks all
' eight members and returns False at the first difference. No member validates or converts its
' value.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' The XML type name OpenApi differs from the class name. This attribute keeps the serialized
    ''' name fixed if the class is renamed.
    ''' </summary>
    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting
#Region "Constants"
        '*************************
        'Openapi SSL object
        Public Const OpenApiSsl_Off As String = "Off"
        ''' <summary>
        ''' OpenApiSsl modes, with Off above as the default.
        ''' </summary>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"
#End Region

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISetting
            ' VerificationStrength must be non-Nothing, because its Copy is called
            ' unconditionally.
            Dim Obj As New COpenAPISetting
            With Obj
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .VerificationStrength = Me.VerificationStrength.Copy()
                .OpenApiSsl = Me.OpenApiSsl
                .SslPortNo = Me.SslPortNo
            End With
            Return Obj
        End Function


        ''' <summary>
        ''' Checks the same members as Copy, though OpenApiSsl comes before Ssl, so the order does
        ''' not change the result. Overloads only. Comparison is ordinal and case-sensitive for
        ''' every string, Password included.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            Dim tmpObjInfo As COpenAPISetting = objInfo 'キャスト

            If Not Me.OpenApiEnable.Equals(tmpObjInfo.OpenApiEnable) Then
                Return False
            End If
            If Not Me.PortNo.Equals(tmpObjInfo.PortNo) Then
                Return False
            End If
            If Not Me.UserName.Equals(tmpObjInfo.UserName) Then
                Return False
            End If
            If Not Me.Password.Equals(tmpObjInfo.Password) Then
                Return False
            End If
            If Not Me.VerificationStrength.Equals(tmpObjInfo.VerificationStrength) Then
                Return False
            End If
            If Not Me.OpenApiSsl.Equals(tmpObjInfo.OpenApiSsl) Then
                Return False
            End If
            If Not Me.Ssl.Equals(tmpObjInfo.Ssl) Then
                Return False
            End If
            If Not Me.SslPortNo.Equals(tmpObjInfo.SslPortNo) Then
                Return False
            End If

            Return True

        End Function


#End Region

#Region "Properties"

        ''' <summary>
        ''' OpenApiEnable
        ''' </summary>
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
        ''' Stored as "False"/"True" text. Unlike the other classes in this folder, no Boolean
        ''' wrapper is declared, so callers convert it themselves.
        ''' </summary>
        Private myOpenApiEnable As String = "False"

        ''' <summary>
        ''' PortNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Private myPortNo As String = ""

        ''' <summary>
        ''' UserName
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        Private myUserName As String = ""

        ''' <summary>
        ''' Password
        ''' </summary>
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
        ''' Has no XmlIgnore, so XmlSerializer writes it as element text together with the other
        ''' members, and Copy and Equals treat it like any other string.
        ''' </summary>
        Private myPassword As String = ""

        ''' <summary>
        ''' Ssl
        ''' </summary>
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
        ''' Starts as empty text and has no constants of its own. The Off/SslOnly/SslBoth mode lives
        ''' in OpenApiSsl.
        ''' </summary>
        Private mySsl As String = ""

        ''' <summary>
        ''' VerificationStrength
        ''' </summary>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        Private myVerificationStrength As New CVerificationStrength()

        ''' <summary>
        ''' OpenApiSsl
        ''' </summary>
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
        ''' Starts at Off.
        ''' </summary>
        Private myOpenApiSsl As String = OpenApiSsl_Off

        ''' <summary>
        ''' SslPortNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        Private mySslPortNo As String = ""
#End Region
    End Class
End Namespace
