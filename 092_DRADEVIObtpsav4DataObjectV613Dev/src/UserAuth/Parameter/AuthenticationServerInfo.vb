' Holds the user-authentication settings data: one authentication server entry, a typed list of
' such entries, and the settings for a directory search server. Most values are kept as strings.
' Boolean views such as IsEntryInfo, IsSslOn and IsReferral are marked XmlIgnore, so XML
' serialization writes only the string form. Each Copy builds a new object and duplicates nested
' objects through their own Copy, and each Equals compares field by field, so a new field needs
' handling in both. The per-entry edit flag drives the status checks, and the list combines them
' by scanning its items in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace UserAuth.Parameter

    '***************************************************************************************
    ' <summary>
    '    認証サーバー情報設定データ(認証サーバー情報リスト)
    ' </summary>
    '***************************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationServerInfo")> Public Class CAuthenticationServerInfo
        ''' <summary>
        ''' These are the exact texts stored in ServerType. WhatIsMyServerType maps each of these
        ''' four to its enum member.
        ''' </summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Ldap As String = "Ldap"

        ''' <summary>
        ''' Creates a blank entry in slot "1", marked not registered, which both IsEntry and
        ''' IsEdited count as true. All nested objects are created here so that Copy, Equals and
        ''' SetDefault can call into them without null checks.
        ''' </summary>
        Public Sub New()
            myIndex = "1"
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo()
            myNtlmInfo = New CNtlmInfo()
            myLdapServerInfo = New CLdapServerInfo()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

#Region "メンバー定義"

        ''' <summary>
        ''' Index is kept as text. IsDefault and IsAlternateServer compare it as an integer, so "01"
        ''' and "1" match there, but Equals compares the raw text and treats them as different.
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' Holds a Boolean as text, normally "True" or "False", which IsEntryInfo converts with
        ''' CBool. A text that CBool cannot convert makes the IsEntryInfo getter throw.
        ''' </summary>
        Private myEntry As String
        Private myServerName As String
        Private myServerType As String
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        Private myNtlmInfo As CNtlmInfo
        Private myLdapServerInfo As CLdapServerInfo
        Private myEditFlag As CEnumDefine.EEditFlag

#End Region

#Region "メンバープロパティ"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property


        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property


        ''' <summary>
        ''' ServerName is marked XmlIgnore, so it is not written by XML serialization. A
        ''' deserialized entry keeps the "" set by the constructor, yet Equals still compares this
        ''' field.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property


        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property


        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal Value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = Value
            End Set
        End Property


        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal Value As CNtlmInfo)
                myNtlmInfo = Value
            End Set
        End Property


        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal Value As CLdapServerInfo)
                myLdapServerInfo = Value
            End Set
        End Property


        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property


#End Region

#Region "実装部"

        ''' <summary>
        ''' Returns a deep copy. Strings are shared, which is harmless because they are immutable,
        ''' and the three nested objects are duplicated through their own Copy, so editing the copy
        ''' leaves the original unchanged. Each nested property must be non-null here. EditFlag is
        ''' copied even though Equals does not compare it.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfo
            Dim objNewInfo As CAuthenticationServerInfo = New CAuthenticationServerInfo
            objNewInfo.Index = Me.Index
            objNewInfo.Entry = Me.Entry
            objNewInfo.ServerName = Me.ServerName
            objNewInfo.ServerType = Me.ServerType
            objNewInfo.ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy
            objNewInfo.NtlmInfo = Me.NtlmInfo.Copy
            objNewInfo.LdapServerInfo = Me.LdapServerInfo.Copy
            objNewInfo.EditFlag = Me.EditFlag
            Copy = objNewInfo
            objNewInfo = Nothing
        End Function

        ''' <summary>
        ''' Compares content only, and EditFlag is not included, so two entries that differ only in
        ''' edit state are equal. Entry is compared after ToUpper, so "true" equals "True". Every
        ''' other string must match exactly. Passing Nothing makes the first member access through
        ''' With throw a NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            Equals = False
            With objInfo
                If Me.Index.Equals(.Index) = False Then Exit Function
                If Me.Entry.ToUpper.Equals(.Entry.ToUpper) = False Then Exit Function
                If Me.ServerName.Equals(.ServerName) = False Then Exit Function
                If Me.ServerType.Equals(.ServerType) = False Then Exit Function
                If Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False Then Exit Function
                If Me.NtlmInfo.Equals(.NtlmInfo) = False Then Exit Function
                If Me.LdapServerInfo.Equals(.LdapServerInfo) = False Then Exit Function
            End With
            Equals = True
        End Function

        ''' <summary>
        ''' Boolean view of Entry for code rather than XML. The setter stores CStr(Value), which
        ''' gives "True" or "False", the same form the constructor uses.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsEntryInfo() As Boolean
            Get
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                myEntry = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' True for NotRegistered, Added and Registered. Every other flag, including Edited,
        ''' Deleted and both error flags, falls to Case Else and gives False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered, _
                     CEnumDefine.EEditFlag.Added, _
                     CEnumDefine.EEditFlag.Registered
                    IsEntry = True
                Case Else
                    IsEntry = False
            End Select
        End Function

        ''' <summary>
        ''' True for NotRegistered, Added and Edited, which are the states that still differ from
        ''' what is registered. Registered, Deleted and the error flags give False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered, _
                     CEnumDefine.EEditFlag.Added, _
                     CEnumDefine.EEditFlag.Edited
                    IsEdited = True
                Case Else
                    IsEdited = False
            End Select
        End Function

        ''' <summary>
        ''' Only the two NotRegistered error flags count as errors. All other states give False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered_IndexError, _
                     CEnumDefine.EEditFlag.NotRegistered_NameError
                    IsError = True
                Case Else
                    IsError = False
            End Select
        End Function

        ''' <summary>
        ''' True only for the Deleted flag.
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    IsDeleted = True
                Case Else
                    IsDeleted = False
            End Select
        End Function

        ''' <summary>
        ''' Combines IsEntry and IsError. The non-short-circuit Or evaluates both calls, which is
        ''' harmless because neither has side effects. For example, NotRegistered_NameError gives
        ''' True through IsError, while Deleted gives False from both calls.
        ''' </summary>
        Public Function IsExist() As Boolean
            IsExist = IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Both texts must pass IsNumeric, otherwise the result is False, and they are then
        ''' compared as integers, so "2" and "02" match. CInt rounds fractional text, so "1.5"
        ''' compares as 2. A numeric text outside the Integer range passes IsNumeric but makes CInt
        ''' throw an OverflowException.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            If Microsoft.VisualBasic.IsNumeric(myIndex) = False Then Return False
            If Microsoft.VisualBasic.IsNumeric(strDefaultNo) = False Then Return False
            If CInt(myIndex) = CInt(strDefaultNo) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Same test as IsDefault, applied to the alternate server number. The non-numeric,
        ''' rounding and overflow behaviour is the same.
        ''' </summary>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            If Microsoft.VisualBasic.IsNumeric(myIndex) = False Then Return False
            If Microsoft.VisualBasic.IsNumeric(strAlternateServerNumber) = False Then Return False
            If CInt(myIndex) = CInt(strAlternateServerNumber) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Maps the stored ServerType text to the enum. A text matching none of the four constants
        ''' leaves the function without a Return, so it yields the enum's zero value.
        ''' </summary>
        Public Function WhatIsMyServerType() As CEnumDefine.AuthServerType
            Select Case myServerType
                Case ServerType_ActiveDirectory
                    Return CEnumDefine.AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return CEnumDefine.AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return CEnumDefine.AuthServerType.Ntlmv2
                Case ServerType_Ldap
                    Return CEnumDefine.AuthServerType.Ldap
            End Select
        End Function

        ''' <summary>
        ''' Clears the entry's content back to the constructor defaults but keeps Index and
        ''' EditFlag. The slot number and edit state therefore survive a reset, and the caller must
        ''' set EditFlag if the reset should count as a change.
        ''' </summary>
        Public Sub SetDefault()
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo()
            myNtlmInfo = New CNtlmInfo()
            myLdapServerInfo = New CLdapServerInfo()
        End Sub

#End Region

    End Class

    '***************************************************************************************
    ' <summary>
    '    認証サーバー情報設定データ(認証サーバー情報リストコレクション)
    ' </summary>
    '***************************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationServerInfoList")> Public Class CAuthenticationServerInfoList
        Inherits System.Collections.CollectionBase

#Region "実装部"

        ''' <summary>
        ''' Typed wrapper over CollectionBase. Every member goes through the base class's List, so
        ''' the base class's validation and range checks apply.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The getter casts the stored object with CType. An index outside 0 to Count - 1 throws
        ''' from the underlying list.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                Return CType(Me.List.Item(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position at which the item was stored.
        ''' </summary>
        Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through the underlying list, which calls
        ''' Object.Equals(Object). This class does not override that method, so items are matched by
        ''' reference, not by the field comparison in Equals.
        ''' </summary>
        Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            Me.List.Insert(index, value)
        End Sub

        Sub Remove(ByVal value As CAuthenticationServerInfo)
            Me.List.Remove(value)
        End Sub

        Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Deep copy in the same order. Each item is duplicated with its own Copy, so a Nothing
        ''' item would throw.
        ''' </summary>
        Function Copy() As CAuthenticationServerInfoList
            Dim objNewList As New CAuthenticationServerInfoList()
            For i As Integer = 0 To Me.Count - 1
                objNewList.Add(Me.Item(i).Copy())
            Next
            Return objNewList
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count. Otherwise it compares position by
        ''' position, so the same entries in a different order are unequal. Each comparison is made
        ''' on the argument's item, which means an entry's EditFlag never affects the result.
        ''' </summary>
        Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            Equals = False
            If objInfo Is Nothing Then Exit Function
            If objInfo.Count <> Me.Count Then Exit Function
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' True as soon as one item is in an error state. An empty list gives False.
        ''' </summary>
        Function IsError() As Boolean
            Dim Num As System.Int32
            For Num = 0 To Me.Count - 1
                If Me.Item(Num).IsError = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True if any item still differs from what is registered. Because NotRegistered counts as
        ''' edited, a list holding a freshly constructed entry reports True.
        ''' </summary>
        Function IsEdited() As Boolean
            Dim Num As System.Int32
            For Num = 0 To Me.Count - 1
                If Me.Item(Num).IsEdited = True Then Return True
            Next
            Return False
        End Function

#End Region

    End Class

    '***************************************************************************************
    ' <summary>
    '    認証検索データベース情報設定データ
    ' </summary>
    '***************************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="AuthDataSearchServerSetting")> Public Class CAuthDataSearchServerSetting
        ''' <summary>
        ''' Texts stored in SslOn and Referral. IsSslOn and IsReferral convert between these texts
        ''' and Booleans.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' The allowed texts for GetUserName.
        ''' </summary>
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"

        ''' <summary>
        ''' The allowed texts for AuthenticationMethod. They are stored as plain strings, and
        ''' nothing in this class checks them.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' The stored texts differ from the constant names: SubTree holds "EntireTree" and OneLevel
        ''' holds "OneHierarchy". Write the constants, not their names, into the SearchRange fields.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

        ''' <summary>
        ''' Defaults to a 60 timeout, port 389 with SSL off, SSL port 636, referral on and a
        ''' whole-tree search on "uid". VerificationStrength and LdapUser are created here because
        ''' Copy and Equals call into them without null checks.
        ''' </summary>
        Public Sub New()
            myTimeOut = "60"
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchRange = SubTree
            mySearchBase2 = ""
            mySearchRange2 = SubTree
            mySearchBase3 = ""
            mySearchRange3 = SubTree
            mySearchAttribute = "uid"
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = "uid"
            mySslOn = COMMON_OFF
            myVerificationStrength = New Device.AdminSetting.Network.Parameter.CVerificationStrength()
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser()
            myReferral = COMMON_ON
            mySynchronizedServer = "0"
        End Sub

#Region "メンバー定義"

        Private myTimeOut As String
        Private myServerAddress As String
        ''' <summary>
        ''' There are three search base and range pairs. Equals compares a range only when its base
        ''' is non-empty.
        ''' </summary>
        Private mySearchBase As String
        Private mySearchRange As String
        Private mySearchBase2 As String
        Private mySearchRange2 As String
        Private mySearchBase3 As String
        Private mySearchRange3 As String
        Private mySearchAttribute As String
        Private myGetUserName As String
        Private myUserNameAttribute As String
        ''' <summary>
        ''' Holds COMMON_ON or COMMON_OFF. IsSslOn treats an empty value as off and writes "Off"
        ''' back.
        ''' </summary>
        Private mySslOn As String
        Private myVerificationStrength As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter.CVerificationStrength
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myLdapUser As CLdapUser
        Private myReferral As String
        ''' <summary>
        ''' Kept as text, defaulting to "0". It is copied and compared like the other strings.
        ''' </summary>
        Private mySynchronizedServer As String

#End Region

#Region "メンバープロパティ"

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property

        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property

        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property

        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property

        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property

        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal Value As String)
                myGetUserName = Value
            End Set
        End Property

        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal Value As String)
                myUserNameAttribute = Value
            End Set
        End Property

        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property

        Public Property VerificationStrength() As Device.AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Device.AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = Value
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

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property

        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property

        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property

#End Region

#Region "実装部"

        ''' <summary>
        ''' Copies every property. VerificationStrength and LdapUser are duplicated through their
        ''' own Copy, so both must be non-null.
        ''' </summary>
        Public Function Copy() As CAuthDataSearchServerSetting
            Dim objNewObj As New CAuthDataSearchServerSetting
            With objNewObj
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchRange = Me.SearchRange
                .SearchBase2 = Me.SearchBase2
                .SearchRange2 = Me.SearchRange2
                .SearchBase3 = Me.SearchBase3
                .SearchRange3 = Me.SearchRange3
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()
                .SynchronizedServer = Me.SynchronizedServer
            End With
            Copy = objNewObj
            objNewObj = Nothing
        End Function

        ''' <summary>
        ''' String comparisons use String.Equals, which is exact and case-sensitive. A range
        ''' difference is ignored when the matching base is empty on both sides: for example, base
        ''' "" with "EntireTree" against base "" with "OneHierarchy" still counts as equal. Passing
        ''' Nothing, or any Nothing string property, throws a NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            With objInfo
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If SearchBase.Equals(.SearchBase) = False Then Return False
                ' The bases were already found equal above, so this inner test is True only when
                ' the shared base is non-empty. Only then does the range mismatch make the objects
                ' unequal.
                If SearchRange.Equals(.SearchRange) = False Then
                    If String.IsNullOrEmpty(.SearchBase) = False OrElse String.IsNullOrEmpty(SearchBase) = False Then
                        Return False
                    End If
                End If
                If SearchBase2.Equals(.SearchBase2) = False Then Return False
                If SearchRange2.Equals(.SearchRange2) = False Then
                    If String.IsNullOrEmpty(.SearchBase2) = False OrElse String.IsNullOrEmpty(SearchBase2) = False Then
                        Return False
                    End If
                End If
                If SearchBase3.Equals(.SearchBase3) = False Then Return False
                If SearchRange3.Equals(.SearchRange3) = False Then
                    If String.IsNullOrEmpty(.SearchBase3) = False OrElse String.IsNullOrEmpty(SearchBase3) = False Then
                        Return False
                    End If
                End If
                If SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                If GetUserName.Equals(.GetUserName) = False Then Return False
                If UserNameAttribute.Equals(.UserNameAttribute) = False Then Return False
                If SslOn.Equals(.SslOn) = False Then Return False
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                ' SslOn was already found equal, so both sides share the flag here. With SSL off,
                ' SSL ports such as 636 and 637 are ignored. Reading IsSslOn may also normalize
                ' this object's empty SslOn value to "Off".
                If IsSslOn = True Then
                    If SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                If AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Referral.Equals(.Referral) = False Then Return False
                If LdapUser.Equals(.LdapUser) = False Then Return False
                If SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With
            Equals = True
        End Function

        ''' <summary>
        ''' The getter has a side effect: a null or empty value is stored as "Off" before the test.
        ''' Only the exact text "On" reads as True, so "on" reads as False. The setter always writes
        ''' one of the two constants.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsSslOn() As Boolean
            Get
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                If mySslOn.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Works the same way as IsSslOn. Although the constructor defaults Referral to "On", an
        ''' empty value read here becomes "Off" and is saved.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsReferral() As Boolean
            Get
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                If myReferral.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
