' Holds one SNMP user's settings as strings for XML serialization: index, name, authentication and
' privacy passwords, access type and two password-enable flags. Every field starts non-Nothing,
' with the two flags as "False" text, so Equals can call String.Equals on each. The flags are read
' and written as Booleans through XmlIgnore properties. AccessType starts empty and is not checked
' against the AccessType_ constants.
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' SNMPユーザー情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Network.Parameter")> Public Class CSnmpUser
        Inherits System.Object

        ''' <summary>
        ''' Index is text and is compared as a string in Equals, so "1" and "01" count as different
        ''' users.
        ''' </summary>
        Private myIndex As String = String.Empty                   ' As System.String
        Private myUserName As String = String.Empty                ' As System.String
        Private myAuthPassword As String = String.Empty            ' As System.String
        Private myPrivacyPassword As String = String.Empty         ' As System.String
        Private myAccessType As String = String.Empty              ' As System.String
        ''' <summary>
        ''' Stored as "True"/"False" text. The trailing note gives the Boolean meaning that
        ''' IsEnableAuthPassword exposes.
        ''' </summary>
        Private myEnableAuthPassword As String = CStr(False)       ' As Boolean
        Private myEnablePrivacyPassword As String = CStr(False)    ' As Boolean

        ''' <summary>
        ''' Candidate AccessType values. The setter stores any string, and the default empty string
        ''' matches none of these.
        ''' </summary>
        Public Const AccessType_ReadWrite As String = "ReadWrite"
        Public Const AccessType_ReadOnly As String = "ReadOnly"
        Public Const AccessType_Discovery As String = "Discovery"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal Value As String)
                Me.myUserName = Value
            End Set
        End Property

        Public Property AuthPassword() As String
            Get
                Return Me.myAuthPassword
            End Get
            Set(ByVal Value As String)
                Me.myAuthPassword = Value
            End Set
        End Property

        Public Property PrivacyPassword() As String
            Get
                Return Me.myPrivacyPassword
            End Get
            Set(ByVal Value As String)
                Me.myPrivacyPassword = Value
            End Set
        End Property

        Public Property AccessType() As String
            Get
                Return Me.myAccessType
            End Get
            Set(ByVal Value As String)
                Me.myAccessType = Value
            End Set
        End Property

        Public Property EnableAuthPassword() As String
            Get
                Return Me.myEnableAuthPassword
            End Get
            Set(ByVal Value As String)
                Me.myEnableAuthPassword = Value
            End Set
        End Property

        Public Property EnablePrivacyPassword() As String
            Get
                Return Me.myEnablePrivacyPassword
            End Get
            Set(ByVal Value As String)
                Me.myEnablePrivacyPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns a new object carrying all seven fields. Strings are immutable, so later
        ''' assignments on either object do not reach the other.
        ''' </summary>
        Public Function Copy() As CSnmpUser
            Dim objInfo As CSnmpUser = New CSnmpUser
            With objInfo
                .Index = Me.Index
                .UserName = Me.UserName
                .AuthPassword = Me.AuthPassword
                .PrivacyPassword = Me.PrivacyPassword
                .AccessType = Me.AccessType
                .EnableAuthPassword = Me.EnableAuthPassword
                .EnablePrivacyPassword = Me.EnablePrivacyPassword
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares all seven fields, passwords included, with ordinal case-sensitive String.Equals
        ''' and returns False at the first difference. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSnmpUser) As Boolean
            With objInfo
                If (Me.Index.Equals(.Index) = False) Then Return False
                If (Me.UserName.Equals(.UserName) = False) Then Return False
                If (Me.AuthPassword.Equals(.AuthPassword) = False) Then Return False
                If (Me.PrivacyPassword.Equals(.PrivacyPassword) = False) Then Return False
                If (Me.AccessType.Equals(.AccessType) = False) Then Return False
                If (Me.EnableAuthPassword.Equals(.EnableAuthPassword) = False) Then Return False
                If (Me.EnablePrivacyPassword.Equals(.EnablePrivacyPassword) = False) Then Return False
            End With

            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableAuthPassword() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case or numeric text, and throws
                ' InvalidCastException on other text such as "On".
                Return CBool(Me.myEnableAuthPassword)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", the same text the field initializer
                ' uses.
                Me.myEnableAuthPassword = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnablePrivacyPassword() As Boolean
            Get
                ' Reads the privacy flag by the same CBool rule, so the privacy flag has to stay
                ' in "True"/"False" or numeric form too.
                Return CBool(Me.myEnablePrivacyPassword)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnablePrivacyPassword = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
