' Holds one SNMP user entry: index, user name, access type, two passwords with their enable flags,
' and two current-password texts. All are texts and all go to XML. Copy and Equals cover exactly
' those nine serialized members. The two retype fields (AuthPasswordRe, PrivacyPasswordRe) are
' kept out of XML and are neither copied nor compared. IsEnableAuthPassword and
' IsEnablePrivacyPassword are Boolean views over the enable texts.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CSnmpUser

#Region "Constants"

        ''' <summary>
        ''' Texts for AccessType. A new instance starts with AccessType empty, and nothing in this
        ''' class checks the field against these values.
        ''' </summary>
        Public Const AccessType_ReadWrite = "ReadWrite"
        Public Const AccessType_ReadOnly = "ReadOnly"
        Public Const AccessType_Discovery = "Discovery"

#End Region

#Region "Sub Class"

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Does nothing itself; every field gets its value from its initializer, so all texts start
        ''' as "" except the two enable flags.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "properties"

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[Index] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myIndex As String = ""

        ''' <summary>
        ''' Equals calls String.Equals on this value, so setting it to Nothing makes Equals throw.
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[UserName] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myUserName As String = ""

        ''' <summary>
        ''' Copied and compared like Index; the comparison is case-sensitive.
        ''' </summary>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[AuthPassword] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myAuthPassword As String = ""

        ''' <summary>
        ''' Serialized with the other members and included in Copy and Equals.
        ''' </summary>
        Public Property AuthPassword() As String
            Get
                Return myAuthPassword
            End Get
            Set(ByVal Value As String)
                myAuthPassword = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[PrivacyPassword] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myPrivacyPassword As String = ""

        ''' <summary>
        ''' Handled like AuthPassword in Copy and Equals.
        ''' </summary>
        Public Property PrivacyPassword() As String
            Get
                Return myPrivacyPassword
            End Get
            Set(ByVal Value As String)
                myPrivacyPassword = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[AccessType] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myAccessType As String = ""

        ''' <summary>
        ''' Starts empty, not as one of the AccessType constants.
        ''' </summary>
        Public Property AccessType() As String
            Get
                Return myAccessType
            End Get
            Set(ByVal Value As String)
                myAccessType = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[EnableAuthPassword] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myEnableAuthPassword As String = False

        ''' <summary>
        ''' The field initializer converts the Boolean False to the text "False", so the stored form
        ''' matches what the IsEnableAuthPassword setter writes.
        ''' </summary>
        Public Property EnableAuthPassword() As String
            Get
                Return myEnableAuthPassword
            End Get
            Set(ByVal Value As String)
                myEnableAuthPassword = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[EnablePrivacyPassword] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myEnablePrivacyPassword As String = False

        ''' <summary>
        ''' Starts as "False" by the same Boolean-to-text conversion.
        ''' </summary>
        Public Property EnablePrivacyPassword() As String
            Get
                Return myEnablePrivacyPassword
            End Get
            Set(ByVal Value As String)
                myEnablePrivacyPassword = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[CurrentAuthPassword] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myCurrentAuthPassword As String = ""

        ''' <summary>
        ''' Serialized, copied and compared like the other password texts.
        ''' </summary>
        Public Property CurrentAuthPassword() As String
            Get
                Return myCurrentAuthPassword
            End Get
            Set(ByVal Value As String)
                myCurrentAuthPassword = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[CurrentPrivacyPassword] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myCurrentPrivacyPassword As String = ""

        ''' <summary>
        ''' Handled like CurrentAuthPassword.
        ''' </summary>
        Public Property CurrentPrivacyPassword() As String
            Get
                Return myCurrentPrivacyPassword
            End Get
            Set(ByVal Value As String)
                myCurrentPrivacyPassword = Value
            End Set
        End Property

        'EditData領域 [性格：Inputのみ  不整合発生時エラー対象項目    経由：Input Output  不正データ確認：なし   文字種 変更/削除の可能性 ：要確認 ]
        Private myAuthPasswordRe As String = ""
        ''' <summary>
        ''' Starts empty and stays out of Copy and Equals, so a copy always has "" here.
        ''' </summary>
        Private myPrivacyPasswordRe As String = ""
#End Region

#Region "Methods"

        ''' <summary>
        ''' Copies the nine serialized members. The copy's two retype fields keep their initial "",
        ''' so values typed there are lost in the copy.
        ''' </summary>
        Public Function Copy() As CSnmpUser
            Dim objInfo As New CSnmpUser()
            With objInfo
                .Index = Index
                .UserName = UserName
                .AuthPassword = AuthPassword
                .PrivacyPassword = PrivacyPassword
                .AccessType = AccessType
                .EnableAuthPassword = EnableAuthPassword
                .EnablePrivacyPassword = EnablePrivacyPassword
                .CurrentAuthPassword = CurrentAuthPassword
                .CurrentPrivacyPassword = CurrentPrivacyPassword

            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the same nine members in order, and the first mismatch returns False. Two users
        ''' that differ only in the retype fields count as equal. A Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSnmpUser) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not UserName.Equals(.UserName) Then Return False
                If Not AuthPassword.Equals(.AuthPassword) Then Return False
                If Not PrivacyPassword.Equals(.PrivacyPassword) Then Return False
                If Not AccessType.Equals(.AccessType) Then Return False
                If Not EnableAuthPassword.Equals(.EnableAuthPassword) Then Return False
                If Not EnablePrivacyPassword.Equals(.EnablePrivacyPassword) Then Return False
                If Not CurrentAuthPassword.Equals(.CurrentAuthPassword) Then Return False
                If Not CurrentPrivacyPassword.Equals(.CurrentPrivacyPassword) Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' The getter converts the stored text to Boolean: "True" or "false" in any case works, and
        ''' other non-numeric text throws InvalidCastException. The setter stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableAuthPassword() As Boolean
            Get
                Return CType(myEnableAuthPassword, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthPassword = CType(Value, String)
            End Set
        End Property


        ''' <summary>
        ''' Works the same way over the privacy enable text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnablePrivacyPassword() As Boolean
            Get
                Return CType(myEnablePrivacyPassword, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnablePrivacyPassword = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' Kept out of XML, so it never round-trips through serialization; Copy and Equals also
        ''' ignore it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property AuthPasswordRe() As String
            Get
                Return myAuthPasswordRe
            End Get
            Set(ByVal Value As String)
                myAuthPasswordRe = Value
            End Set
        End Property


        ''' <summary>
        ''' Same handling as AuthPasswordRe, over the privacy retype field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PrivacyPasswordRe() As String
            Get
                Return myPrivacyPasswordRe
            End Get
            Set(ByVal Value As String)
                myPrivacyPasswordRe = Value
            End Set
        End Property


#End Region


    End Class

End Namespace
