' Keeps IPP authentication settings in an XML-serializable object, storing each value, including
' the two on/off switches, as text. XmlSerializer reads and writes the string properties. IsEnable
' and IsPasswordEnable are XmlIgnore views that convert those same fields through CBool and CStr,
' so both kinds of property share one store. Copy and Equals go over the six string fields in the
' same order: Copy gives a field-by-field clone and Equals an exact, case-sensitive comparison.
Namespace AdminSetting.Network.Parameter
    <Xml.Serialization.XmlType(TypeName:="IppAuthentication")> _
    Public Class CIppAuthentication
        Private myEnable As String
        Private myAuthenticationType As String
        Private myUserName As String
        Private myPassword As String
        Private myRealm As String
        Private myPasswordEnable As String

        ''' <summary>
        ''' These are the texts offered for AuthenticationType, and the constructor picks
        ''' RequestUserName. The setter stores any text and does not check it against these three.
        ''' </summary>
        Public Const IppAuthType_RequestUserName = "RequestUserName"
        Public Const IppAuthType_Basic = "Basic"
        Public Const IppAuthType_Digest = "Digest"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal Value As String)
                myAuthenticationType = Value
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

        Public Property Realm() As String
            Get
                Return myRealm
            End Get
            Set(ByVal Value As String)
                myRealm = Value
            End Set
        End Property

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        Public Sub New()
            ' The literal "False" here and CStr(False) below yield the same text, so both switches
            ' start off and read back through CBool as False. Every string field starts non-null,
            ' which Equals needs because it calls Equals on this object's values.
            myEnable = "False"
            myAuthenticationType = IppAuthType_RequestUserName
            myUserName = ""
            myPassword = ""
            myRealm = ""
            myPasswordEnable = CStr(False)
        End Sub

        Public Function Copy() As CIppAuthentication
            Dim objResult As CIppAuthentication
            objResult = New CIppAuthentication()
            With objResult
                .Enable = Me.Enable
                .AuthenticationType = Me.AuthenticationType
                .UserName = Me.UserName
                .Password = Me.Password
                .Realm = Me.Realm
                .PasswordEnable = Me.PasswordEnable
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Returns False at the first field whose text differs under ordinal, case-sensitive
        ''' comparison, and objInfo must not be Nothing. Since the flags are compared as text,
        ''' Enable "true" against "True" gives False here, although IsEnable reads True for both.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIppAuthentication) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.AuthenticationType.Equals(.AuthenticationType) = False Then Return False
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.Realm.Equals(.Realm) = False Then Return False
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Return False
            End With
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case and also numeric text, where
                ' "0" is False. Other text, such as "" or "On", raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
