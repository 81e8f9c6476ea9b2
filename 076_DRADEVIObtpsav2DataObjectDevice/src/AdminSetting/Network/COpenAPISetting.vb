' Holds the device's OpenAPI access settings (enable flag, port, user name, password and SSL
' options) as strings for XML serialization. Copy duplicates the six properties one by one, and
' Equals compares the same six case-sensitively, stopping at the first difference. Unlike the
' neighbouring settings classes, it offers no Boolean view of its flags.
Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
 Public Class COpenAPISetting
        Private myOpenApiEnable As String = Boolean.FalseString  '[É[c] ON  or  OFF
        ''' <summary>
        ''' The setters store any text; the ranges noted on these fields are not checked anywhere in
        ''' this class.
        ''' </summary>
        Private myPortNo As String = ""   'Ç|Å[Ég        range=1-65535  
        Private myUserName As String = ""   'é¿çsÉÜÅ[ÉUÅ[     range=1-32  
        Private myPassword As String = ""   'ÉpÉXÉèÅ[Éh       range=0-32 (Ç»ÇµâªÇ≥ÇÍÇÈ) 
        ''' <summary>
        ''' Ssl starts as "" rather than Boolean.FalseString. Equals therefore treats a new instance
        ''' and one whose Ssl was explicitly set to "False" as different.
        ''' </summary>
        Private mySsl As String = ""   'SSL           2011/04/11  add
        Private mySslPortNo As String = ""   'SSLÇ|Å[Ég     2011/04/11  add
 
        Public Property OpenApiEnable() As String       'OpenAPIê›íË
            Get
                Return myOpenApiEnable
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property
        Public Property PortNo() As String      'É|Å[Égî‘çÜ
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property UserName() As String    'é¿çsÉÜÅ[ÉUÅ[
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        Public Property Password() As String    'ÉpÉXÉèÅ[Éh
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Property Ssl() As String         'Ssl          2011/04/11  add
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

        ''' <summary>
        ''' XmlSerializer requires this parameterless constructor; the defaults come from the field
        ''' initializers.
        ''' </summary>
        Sub New()

        End Sub
        Function Copy() As COpenAPISetting
            Dim cClass As New COpenAPISetting
            With cClass
                .OpenApiEnable = Me.OpenApiEnable
                .PortNo = Me.PortNo
                .UserName = Me.UserName
                .Password = Me.Password
                .Ssl = Me.Ssl
                .SslPortNo = Me.SslPortNo
            End With
            Return cClass
        End Function
        ''' <summary>
        ''' This is Overloads rather than Overrides, so only a COpenAPISetting-typed argument
        ''' reaches it. Values compare as text, so PortNo "8080" and "08080" are unequal, and
        ''' objInfo = Nothing throws NullReferenceException.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo

                If Not Me.OpenApiEnable.Equals(.OpenApiEnable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.UserName.Equals(.UserName) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.Ssl.Equals(.Ssl) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                Return True

            End With
        End Function
    End Class

End Namespace
