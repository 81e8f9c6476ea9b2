' Holds the Open API connection settings as XML-serializable data: an enable flag, plain and SSL
' port numbers, user name and password, an SSL text, the SSL mode and a nested
' verification-strength object. Every value except the nested object is kept as a string, and the
' SSL mode takes one of the OpenApiSsl_* codes, starting as OpenApiSsl_Off. Copy builds a new
' instance, copies each string and duplicates the verification strength through its own Copy.
' Equals compares the same eight members, so any new member has to be added to the constructor,
' Copy and Equals together.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="OpenApi")> _
    Public Class COpenAPISetting
        Private myOpenApiEnable As String     ' OpenApiEnable
        Private myPortNo As String    ' PortNo
        Private myUserName As String     ' UserName
        Private myPassword As String     ' Password
        ''' <summary>
        ''' Separate from myOpenApiSsl: this field starts empty, while myOpenApiSsl holds an
        ''' OpenApiSsl_* code.
        ''' </summary>
        Private mySsl As String     ' Ssl
        Private myVerificationStrength As CVerificationStrength     ' VerificationStrength
        Private myOpenApiSsl As String     ' OpenApiSsl
        Private mySslPortNo As String     ' SslPortNo

        ''' <summary>
        ''' Every string starts non-Nothing and the nested object is created, which Copy and Equals
        ''' need because they call a method on each member.
        ''' </summary>
        Public Sub New()
            ' OpenApiEnable
            myOpenApiEnable = "False"
            ' PortNo
            myPortNo = ""
            ' UserName
            myUserName = ""
            ' Password
            myPassword = ""
            ' Ssl
            mySsl = ""
            ' VerificationStrength
            myVerificationStrength = New CVerificationStrength
            ' OpenApiSsl
            myOpenApiSsl = OpenApiSsl_Off
            ' SslPortNo
            mySslPortNo = ""
        End Sub



        ''' <summary>
        ''' Unqualified names refer to this instance's properties, while inside the With block only
        ''' the dotted names target the new copy. VerificationStrength is duplicated, so the two
        ''' instances do not share it.
        ''' </summary>
        Public Function Copy() As COpenAPISetting
            Dim theInfo As New COpenAPISetting
            With theInfo
                .OpenApiEnable = OpenApiEnable
                .PortNo = PortNo
                .UserName = UserName
                .Password = Password
                .Ssl = Ssl
                .VerificationStrength = VerificationStrength.Copy()
                .OpenApiSsl = OpenApiSsl
                .SslPortNo = SslPortNo
            End With
            Copy = theInfo
        End Function

        ''' <summary>
        ''' Checks Ssl after OpenApiSsl, out of declaration order, but all eight members are
        ''' compared. String comparison is ordinal and case-sensitive, and objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            With objInfo
                If Not OpenApiEnable.Equals(.OpenApiEnable) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not UserName.Equals(.UserName) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not OpenApiSsl.Equals(.OpenApiSsl) Then Return False
                If Not Ssl.Equals(.Ssl) Then Return False
                If Not SslPortNo.Equals(.SslPortNo) Then Return False
            End With
            Return True
        End Function

        ' OpenApiEnable
        Public Property OpenApiEnable() As String                 ' OpenApiEnable
            Get                    ' Get
                ' Assigning to the property's own name sets the value the Get returns.
                OpenApiEnable = myOpenApiEnable
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myOpenApiEnable = _Value
            End Set                ' Set
        End Property               ' OpenApiEnable
        ' PortNo
        Public Property PortNo() As String                 ' PortNo
            Get                    ' Get
                PortNo = myPortNo
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myPortNo = _Value
            End Set                ' Set
        End Property               ' PortNo
        ' UserName
        Public Property UserName() As String                 ' UserName
            Get                    ' Get
                UserName = myUserName
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myUserName = _Value
            End Set                ' Set
        End Property               ' UserName
        ' Password
        Public Property Password() As String                 ' Password
            Get                    ' Get
                Password = myPassword
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myPassword = _Value
            End Set                ' Set
        End Property               ' Password
        ' Ssl
        Public Property Ssl() As String                 ' Ssl
            Get                    ' Get
                Ssl = mySsl
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                mySsl = _Value
            End Set                ' Set
        End Property               ' Ssl
        ' VerificationStrength
        Public Property VerificationStrength() As CVerificationStrength                 ' VerificationStrength
            Get                    ' Get
                VerificationStrength = myVerificationStrength
            End Get                ' Get
            Set(ByVal _Value As CVerificationStrength)      ' Set
                myVerificationStrength = _Value
            End Set                ' Set
        End Property               ' VerificationStrength
        ' OpenApiSsl
        Public Property OpenApiSsl() As String                 ' OpenApiSsl
            Get                    ' Get
                OpenApiSsl = myOpenApiSsl
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                myOpenApiSsl = _Value
            End Set                ' Set
        End Property               ' OpenApiSsl
        ' SslPortNo
        Public Property SslPortNo() As String                 ' SslPortNo
            Get                    ' Get
                SslPortNo = mySslPortNo
            End Get                ' Get
            Set(ByVal _Value As String)      ' Set
                mySslPortNo = _Value
            End Set                ' Set
        End Property               ' SslPortNo
        ' OpenApiSsl
        Public Const OpenApiSsl_Off As String = "Off"     ' OpenApiSsl
        ''' <summary>
        ''' These are the SSL modes besides the default OpenApiSsl_Off.
        ''' </summary>
        Public Const OpenApiSsl_SslOnly As String = "SslOnly"     ' OpenApiSsl
        Public Const OpenApiSsl_SslBoth As String = "SslBoth"     ' OpenApiSsl

    End Class             ' OpenApiSetting
End Namespace
