' Holds the open API settings as six strings: an enable flag, a port, a user name, a password, an
' SSL flag and an SSL port. No Boolean helper is provided, so callers read OpenApiEnable and Ssl
' as raw text. Copy yields an instance with every field carried over, and Equals reports whether
' all six fields match.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class COpenAPISetting
        ''' <summary>
        ''' Only this flag has a non-empty default ("False"). The other five start as "", so a fresh
        ''' instance compares unequal to one whose PortNo was set to, for example, "8080".
        ''' </summary>
        Private myOpenApiEnable As String = Boolean.FalseString
        Private myPortNo As String = ""
        Private myUserName As String = ""
        Private myPassword As String = ""
        Private mySsl As String = ""
        Private mySslPortNo As String = ""

#Region "Property"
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
        ''' Treated like every other field: Copy carries it over and Equals compares it, so a
        ''' changed password alone makes two instances unequal.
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

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
#End Region

#Region "Operator"
        ''' <summary>
        ''' copy object.
        ''' </summary>
        ''' <returns>instance of COpenAPISetting</returns>
        Public Function Copy() As COpenAPISetting

            ' All six fields are immutable strings, so direct assignment already makes the copy
            ' independent of this instance.
            Dim objInfo As COpenAPISetting = New COpenAPISetting
            With objInfo
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .SslPortNo = Me.SslPortNo
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the object's property is same as  current object or not
        ''' </summary>
        ''' <param name="objInfo">The object you want to compare</param>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo
                ' Fields are checked in declaration order, and the first mismatch returns False.
                ' The call throws if objInfo is Nothing or if a field of this instance is Nothing;
                ' a Nothing field on objInfo only compares unequal.
                If Not Me.OpenApiEnable.Equals(.OpenApiEnable) Then
                    Return False
                ElseIf Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                ElseIf Not Me.UserName.Equals(.UserName) Then
                    Return False
                ElseIf Not Me.Password.Equals(.Password) Then
                    Return False
                ElseIf Not Me.Ssl.Equals(.Ssl) Then
                    Return False
                ElseIf Not Me.SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
