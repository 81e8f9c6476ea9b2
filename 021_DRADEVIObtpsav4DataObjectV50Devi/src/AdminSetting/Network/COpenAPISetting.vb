' Holds the open API settings under an OpenApi element: a switch, two port numbers, credentials,
' an SSL mode, a plain SSL setting and a nested verification strength object. Every setting except
' VerificationStrength is a plain string. VerificationStrength is a
' Parameter.CVerificationStrength whose own Copy and Equals do the work for it. Copy and Equals
' cover the same eight properties, so a new field needs adding to both.
Option Strict Off
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Network

#Region "COpenAPISetting"

    ''' <summary>
    ''' This class provides storage function and display function of network for OpenApi tag.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="OpenApi")> Public Class COpenAPISetting

#Region "Variable Declare"

        ''' <summary>
        ''' Defaults to "False". This class has no Boolean view, so callers read and write the text
        ''' directly.
        ''' </summary>
        Private myOpenApiEnable As String = "False"
        Private myPortNo As String = ""                        ' Defines the port number.
        Private myUserName As String = ""
        Private myPassword As String = ""

        '2006/09/11
        Private mySsl As String = ""
        ''' <summary>
        ''' Created with the instance so that Copy and Equals can call into it on a fresh object. If
        ''' a caller sets VerificationStrength to Nothing, those calls fail with
        ''' NullReferenceException.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength         'Setting of verification strength
        '/2006/09/11

        Private myOpenApiSsl As String = OpenApiSsl_Off
        ''' <summary>
        ''' The SSL port is kept apart from PortNo; both are stored as text and neither is
        ''' range-checked here.
        ''' </summary>
        Private mySslPortNo As String = ""
#End Region

#Region "Constants"

        ''' <summary>
        ''' The OpenApiSsl setter accepts any string. These three words are the only modes defined
        ''' here, and Off is the default.
        ''' </summary>
        Public Const OpenApiSsl_Off As String = "Off"
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"

#End Region

        'ACCESSOR FOR PROPERTIES

#Region "Accessor"

        Public Property OpenApiEnable() As String                     'Using open API or not.
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property

        Public Property PortNo() As String                          'Defines the port number.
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


        '2006/09/11
        Public Property Ssl() As String                          'Defines the SSL setting.
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property

        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return (Me.myVerificationStrength)
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property
        '/2006/09/11

        Public Property OpenApiSsl() As String                          'Defines the SSL mode of open API.
            Get
                Return myOpenApiSsl
            End Get
            Set(ByVal Value As String)
                myOpenApiSsl = Value
            End Set
        End Property

        Public Property SslPortNo() As String                          'Defines the SSL port number.
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property


        'CONSTRUCTOR

#End Region

#Region "New"

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor; the field initializers supply
        ''' the defaults.
        ''' </summary>
        Public Sub New()
            MyBase.New()

        End Sub

#End Region

#Region "Function"

        ''' <summary>
        ''' Builds a new instance. Immutable strings are copied by reference, which links nothing,
        ''' while the nested object gets its own duplicate.
        ''' </summary>
        Public Function Copy() As COpenAPISetting

            Dim objInfo As New COpenAPISetting()

            With objInfo
                .OpenApiEnable = OpenApiEnable
                .PortNo = PortNo

                .UserName = UserName
                .Password = Password

                .Ssl = Ssl

                ' Without this Copy call, both instances would point at one CVerificationStrength,
                ' and a change through either would show in the other.
                .VerificationStrength = Me.VerificationStrength.Copy()

                .OpenApiSsl = OpenApiSsl
                .SslPortNo = SslPortNo

            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Compares with ordinal, case-sensitive String.Equals and returns False at the first
        ''' difference, checking OpenApiSsl before Ssl. The password is compared as plain text like
        ''' the rest. objInfo must not be Nothing, and a Nothing property on this instance raises
        ''' NullReferenceException when it is reached.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean

            With objInfo
                If OpenApiEnable.Equals(.OpenApiEnable) = False Then

                    Return (False)

                End If

                If PortNo.Equals(.PortNo) = False Then

                    Return (False)

                End If

                If UserName.Equals(.UserName) = False Then

                    Return (False)

                End If

                If Password.Equals(.Password) = False Then

                    Return (False)

                End If

                ' Delegates to CVerificationStrength.Equals, so that class decides what counts as
                ' equal for the nested settings.
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then

                    Return (False)

                End If

                If OpenApiSsl.Equals(.OpenApiSsl) = False Then

                    Return (False)

                End If

                If Ssl.Equals(.Ssl) = False Then

                    Return (False)

                End If

                If SslPortNo.Equals(.SslPortNo) = False Then

                    Return (False)

                End If

            End With

            Return (True)

        End Function

#End Region

    End Class

#End Region

End Namespace
