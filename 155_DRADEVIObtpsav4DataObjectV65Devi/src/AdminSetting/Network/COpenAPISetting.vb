' Holds the Open API settings for XmlSerializer under the element name OpenApi: an enable flag,
' plain and SSL port numbers, credentials, SSL choices and a nested verification object. The
' constructor makes every field non-null and sets OpenApiSsl to OpenApiSsl_Off. Copy and Equals
' then walk the same eight fields, cloning and comparing the nested verification object through
' its own members.
Imports System.Xml.Serialization


Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting

        Private myOpenApiEnable As String
        Private myPortNo As String
        Private myUserName As String
        ''' <summary>
        ''' Kept as plain text; Copy passes it over and Equals compares it exactly.
        ''' </summary>
        Private myPassword As String
        ''' <summary>
        ''' Separate from OpenApiSsl; both are copied and compared, and the constructor leaves this
        ''' one empty.
        ''' </summary>
        Private mySsl As String         '19100~
        Private myVerificationStrength As CVerificationStrength     '19100~
        ''' <summary>
        ''' Holds one of the OpenApiSsl_ constants.
        ''' </summary>
        Private myOpenApiSsl As String
        Private mySslPortNo As String

#Region "Constant"

        ''' <summary>
        ''' Values for OpenApiSsl; the constructor picks OpenApiSsl_Off.
        ''' </summary>
        Public Const OpenApiSsl_Off As String = "Off"
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"   '19100~

#End Region

#Region "Propaty"

        Public Property OpenApiEnable As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal value As String)
                myOpenApiEnable = value
            End Set
        End Property

        Public Property PortNo As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property UserName As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal value As String)
                Me.myUserName = value
            End Set
        End Property

        Public Property Password As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property Ssl As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property

        Public Property VerificationStrength As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        Public Property OpenApiSsl As String
            Get
                Return Me.myOpenApiSsl
            End Get
            Set(ByVal value As String)
                Me.myOpenApiSsl = value
            End Set
        End Property

        Public Property SslPortNo As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Defaults are "False" for the enable flag, OpenApiSsl_Off, a fresh verification object
        ''' and empty text elsewhere, so Equals can call methods on every field.
        ''' </summary>
        Sub New()
            myOpenApiEnable = "False"
            myPortNo = ""
            myUserName = ""
            myPassword = ""
            mySsl = ""
            myVerificationStrength = New CVerificationStrength
            myOpenApiSsl = OpenApiSsl_Off
            mySslPortNo = ""
        End Sub

        ''' <summary>
        ''' Strings are assigned directly, while VerificationStrength is cloned through its Copy
        ''' rather than shared with the original.
        ''' </summary>
        Public Function Copy() As COpenAPISetting
            Dim objCopy As New COpenAPISetting
            With objCopy
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .VerificationStrength = Me.VerificationStrength.Copy     '19100~
                .OpenApiSsl = Me.OpenApiSsl
                .SslPortNo = Me.SslPortNo
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares all eight fields, checking VerificationStrength and OpenApiSsl before Ssl,
        ''' unlike the declaration order, and returns False at the first mismatch. Strings compare
        ''' ordinally and case-sensitively, so UserName and Password must match exactly. objInfo and
        ''' Me's fields must be non-null.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo
                If Me.OpenApiEnable.Equals(.OpenApiEnable) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.UserName.Equals(.UserName) = False Then   '20177~
                    Return False    '20177~
                End If  '20177~
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then    '19100~
                    Return False    '19100~
                End If  '19100~
                If Me.OpenApiSsl.Equals(.OpenApiSsl) = False Then
                    Return False
                End If
                If Me.Ssl.Equals(.Ssl) = False Then
                    Return False
                End If
                If Me.SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

    End Class
End Namespace
