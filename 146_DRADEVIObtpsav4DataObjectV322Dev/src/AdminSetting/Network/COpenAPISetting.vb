' Holds the OpenApi access settings (enable flag, ports, user name, password and Ssl option) as
' plain strings serialized under the OpenApi type name. There are no Boolean views or checks here,
' so making sense of the text is left to callers. Copy duplicates all six strings, and Equals
' compares them in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting

        Public Property OpenApiEnable() As String
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' This is the only field that defaults to "False". Ssl starts empty, so a fresh Ssl
        ''' compares unequal to one set to "False".
        ''' </summary>
        Private myOpenApiEnable As String = "False"

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Private myPortNo As String = ""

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
        ''' The square brackets only escape the identifier and change nothing at run time. The value
        ''' is serialized as an ordinary string element, like the other properties.
        ''' </summary>
        Public Property [Password]() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        Private myPassword As String = ""

        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property
        Private mySsl As String = ""

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        Private mySslPortNo As String = ""

        Public Function Copy() As COpenAPISetting
            Dim objCopy As New COpenAPISetting

            With objCopy
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .SslPortNo = Me.SslPortNo
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' String.Equals makes case matter for every field, including UserName, and the method
        ''' returns False at the first mismatch. objInfo must not be Nothing, and neither may this
        ''' instance's strings.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo
                If Not Me.OpenApiEnable.Equals(.OpenApiEnable) Then
                    Return False
                End If

                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If

                If Not Me.UserName.Equals(.UserName) Then
                    Return False
                End If

                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If

                If Not Me.Ssl.Equals(.Ssl) Then
                    Return False
                End If

                If Not Me.SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If

            End With
            Return True
        End Function

    End Class

End Namespace
