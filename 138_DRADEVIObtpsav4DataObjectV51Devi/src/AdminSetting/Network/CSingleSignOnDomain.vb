' Holds the single sign-on domain settings as strings: an on/off flag, a host name, an Active
' Directory domain name, admin account and password, and a timeout. XML serialization reads and
' writes these under the type name SingleSignOnDomain. The constructor gives every field a
' non-null default, because Copy passes each value through and Equals calls String.Equals on each
' of this instance's values. IsEnable is a Boolean view of the Enable text and is excluded from
' XML, so only the "On"/"Off" string is stored. Copy builds a field-by-field duplicate, and Equals
' compares the six strings in declaration order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' TypeName fixes the XML type name as SingleSignOnDomain, so renaming the class does not
    ''' change what the serializer writes or expects.
    ''' </summary>
    <XmlType(TypeName:="SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain
        '-----------------------------------------------------------------
        'メンバー変数定義
        '-----------------------------------------------------------------
        Private myEnable As String
        Private myHostName As String
        Private myActiveDirectoryDomainName As String
        Private myActiveDirectoryAdminAccount As String
        Private myActiveDirectoryAdminPassword As String
        ''' <summary>
        ''' The timeout is kept as text. The constructor sets it to "120", and nothing in this class
        ''' parses or range-checks it.
        ''' </summary>
        Private myTimeOut As String

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
        '-----------------------------------------------------------------
        'プロパティ
        '-----------------------------------------------------------------
        ' ''' <summary>
        ' ''' Enable
        ' ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ' ''' <summary>
        ' ''' HostName
        ' ''' </summary>
        Public Property HostName() As String
            Get
                Return Me.myHostName
            End Get
            Set(ByVal Value As String)
                Me.myHostName = Value
            End Set
        End Property

        ' ''' <summary>
        ' ''' ActiveDirectoryDomainName
        ' ''' </summary>
        Public Property ActiveDirectoryDomainName() As String
            Get
                Return Me.myActiveDirectoryDomainName
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryDomainName = Value
            End Set
        End Property

        ' ''' <summary>
        ' ''' ActiveDirectoryAdminAccount
        ' ''' </summary>
        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return Me.myActiveDirectoryAdminAccount
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryAdminAccount = Value
            End Set
        End Property

        ' ''' <summary>
        ' ''' ActiveDirectoryAdminPassword
        ' ''' </summary>
        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return Me.myActiveDirectoryAdminPassword
            End Get
            Set(ByVal Value As String)
                Me.myActiveDirectoryAdminPassword = Value
            End Set
        End Property

        ' ''' <summary>
        ' ''' TimeOut
        ' ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this out of the XML, so only Enable is serialized. This property holds
        ''' no state of its own and must stay derived from myEnable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading this property has a side effect: a Nothing or empty flag is rewritten to
                ' "Off". A new instance has Enable = "". After one read of IsEnable, its Enable is
                ' "Off", so Equals against another fresh instance then returns False.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' The match is ordinal and case-sensitive. Only the exact text "On" gives True, so
                ' "on", "ON" or "True" all read as off.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter only ever writes COMMON_ON or COMMON_OFF, so one set through IsEnable
                ' normalizes whatever text Enable held before.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
        '-----------------------------------------------------------------
        'メソッド
        '-----------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' Each string must start non-null because Equals calls .Equals on this instance's
            ' values, and a Nothing field there would throw NullReferenceException.
            Me.myEnable = ""
            Me.myHostName = ""
            Me.myActiveDirectoryDomainName = ""
            Me.myActiveDirectoryAdminAccount = ""
            Me.myActiveDirectoryAdminPassword = ""
            ' TimeOut alone gets a non-empty default, so a fresh instance is not equal to one
            ' whose TimeOut was set to "".
            Me.myTimeOut = "120"
        End Sub

        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSingleSignOnDomain
            ' Copy goes through the public setters. Strings are immutable, so sharing them still
            ' leaves the two instances independent. A field added to the class must also be added
            ' here and in Equals, or copies and comparisons will leave it out.
            Dim dataTarget As New CSingleSignOnDomain()

            With dataTarget
                .Enable = Me.Enable
                .HostName = Me.HostName
                .ActiveDirectoryDomainName = Me.ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = Me.ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = Me.ActiveDirectoryAdminPassword
                .TimeOut = Me.TimeOut
            End With
            Return dataTarget
        End Function

        ''' <summary>
        ''' インスタンスを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
            ' This is Overloads, not Overrides, so it is chosen only when the argument is
            ' statically a CSingleSignOnDomain; Equals(Object) keeps its inherited behavior. A
            ' Nothing objInfo throws at the first member access. A Nothing value on objInfo's side
            ' just makes that comparison return False.
            With objInfo
                ' Each check is ordinal and case-sensitive and returns at the first mismatch. For
                ' example, Enable "" and Enable "Off" both read False through IsEnable, but they
                ' compare unequal here.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.HostName.Equals(.HostName) Then
                    Return False
                End If
                If Not Me.ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) Then
                    Return False
                End If
                If Not Me.ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) Then
                    Return False
                End If
                If Not Me.ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With
            Return True

        End Function

    End Class

End Namespace
