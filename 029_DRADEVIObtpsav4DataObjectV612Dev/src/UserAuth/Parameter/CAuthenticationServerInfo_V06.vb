Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Data structure of Get Server Data Search Servers (include Alternative Servers information)
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting

#Region "Parameters Name Constants"
        ''' <summary>
        ''' Common value "On"
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Common value "Off"
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Allowed values of GetUserName.
        ''' </summary>
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"

        ''' <summary>
        ''' Allowed values of AuthenticationMethod.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' Allowed values of SearchRange, SearchRange2 and SearchRange3. The stored text differs
        ''' from the constant names.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"
#End Region

#Region "Parameters"
        ''' <summary>
        ''' Time Out
        ''' </summary>
        Public Property TimeOut() As String = "60"

        ''' <summary>
        ''' Server Address
        ''' </summary>
        Public Property ServerAddress() As String = "0.0.0.0"

        ''' <summary>
        ''' Search Base 1
        ''' </summary>
        Public Property SearchBase() As String = ""

        ''' <summary>
        ''' Search Range 1
        ''' </summary>
        Public Property SearchRange() As String = SubTree

        ''' <summary>
        ''' Search Base 2
        ''' </summary>
        Public Property SearchBase2() As String = ""

        ''' <summary>
        ''' Search Range 2
        ''' </summary>
        Public Property SearchRange2() As String = SubTree

        ''' <summary>
        ''' Search Base 3
        ''' </summary>
        Public Property SearchBase3() As String = ""

        ''' <summary>
        ''' Search Range 3
        ''' </summary>
        Public Property SearchRange3() As String = SubTree


        ''' <summary>
        ''' Search Attribute
        ''' </summary>
        Public Property SearchAttribute() As String = "uid"

        ''' <summary>
        ''' Get UserName
        ''' </summary>
        Public Property GetUserName() As String = GetUserName_CardId

        ''' <summary>
        ''' Username Attribute
        ''' </summary>
        Public Property UserNameAttribute() As String = "uid"

        ''' <summary>
        ''' SSL On
        ''' </summary>
        Public Property SslOn() As String = COMMON_OFF

        ''' <summary>
        ''' Verification Strength
        ''' </summary>
        Public Property VerificationStrength() As CVerificationStrength = New CVerificationStrength()

        ''' <summary>
        ''' Port No
        ''' </summary>
        Public Property PortNo() As String = "389"

        ''' <summary>
        ''' Port No when SSL is ON
        ''' </summary>
        Public Property SslPortNo() As String = "636"

        ''' <summary>
        ''' Authentication Method
        ''' </summary>
        Public Property AuthenticationMethod() As String = AuthenticationMethod_Simple

        ''' <summary>
        ''' LDAP User Login Name/Password for CSV
        ''' </summary>
        Public Property LdapUser() As CLdapUser = New CLdapUser()

        ''' <summary>
        ''' Referral
        ''' </summary>
        Public Property Referral() As String = COMMON_ON


        ''' <summary>
        ''' ServerName
        ''' </summary>
        ''' <remarks>Only for CSV</remarks>
        Public Property SynchronizedServer() As String = "0"

#End Region

#Region "Instance"
        ''' <summary>
        ''' Class Constructor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Make new copy of this object
        ''' </summary>
        ''' <returns>new object that is copy of this object</returns>
        Public Function Copy() As CAuthDataSearchServerSetting
            ' Strings are assigned directly. The two nested settings objects go through their own
            ' Copy() rather than sharing the reference.
            Dim objNewInfo As New CAuthDataSearchServerSetting()

            With objNewInfo
                .TimeOut = TimeOut
                .ServerAddress = ServerAddress

                .SearchBase = SearchBase
                .SearchRange = SearchRange

                .SearchBase2 = SearchBase2
                .SearchRange2 = SearchRange2

                .SearchBase3 = SearchBase3
                .SearchRange3 = SearchRange3

                .SearchAttribute = SearchAttribute

                .GetUserName = GetUserName
                .UserNameAttribute = UserNameAttribute

                .SslOn = SslOn
                ' Taken through Copy() instead of the same reference, so edits to the copy's
                ' object don't reach this one.
                .VerificationStrength = VerificationStrength.Copy()

                .PortNo = PortNo
                .SslPortNo = SslPortNo

                .AuthenticationMethod = AuthenticationMethod

                .Referral = Referral

                .LdapUser = LdapUser.Copy()

                .SynchronizedServer = SynchronizedServer
            End With

            Return objNewInfo
        End Function

        ''' <summary>
        ''' Compare two object
        ''' </summary>
        ''' <param name="objInfo">object to compare</param>
        ''' <returns>True if objects are same</returns>
        Public Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            ' objInfo must not be Nothing, and every string property here must be non-Nothing on
            ' both sides. All string checks are case-sensitive.
            With objInfo

                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False

                '1----------------------------------------------------------------------

                If Not Me.SearchBase.Equals(.SearchBase) Then Return False

                ' A difference in search range is ignored only when the search base is empty on
                ' both sides. The line above has already matched the bases, so that means an empty
                ' base here. Example: bases "" and "", ranges "EntireTree" and "OneHierarchy"
                ' gives equal; bases "X" and "X" with the same ranges gives not equal.
                If Not Me.SearchRange.Equals(.SearchRange) Then
                    'If SearchBase<>"" then Range cannot change between values blank.
                    If Not (String.IsNullOrEmpty(.SearchBase) And String.IsNullOrEmpty(Me.SearchBase)) Then
                        Return False
                    End If
                End If

                '2----------------------------------------------------------------------

                If Not Me.SearchBase2.Equals(.SearchBase2) Then Return False

                ' Same rule for the second base/range pair: the range counts only when SearchBase2
                ' is non-empty.
                If Not Me.SearchRange2.Equals(.SearchRange2) Then
                    'If SearchBase<>"" then Range cannot change between values blank.
                    If Not (String.IsNullOrEmpty(.SearchBase2) And String.IsNullOrEmpty(Me.SearchBase2)) Then
                        Return False
                    End If
                End If

                '3----------------------------------------------------------------------

                If Not Me.SearchBase3.Equals(.SearchBase3) Then Return False

                ' Same rule for the third base/range pair: the range counts only when SearchBase3
                ' is non-empty.
                If Not Me.SearchRange3.Equals(.SearchRange3) Then
                    'If SearchBase<>"" then Range cannot change between values blank.
                    If Not (String.IsNullOrEmpty(.SearchBase3) And String.IsNullOrEmpty(Me.SearchBase3)) Then
                        Return False
                    End If
                End If

                '-------------------------------------------------------------------------------

                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then Return False

                If Not Me.GetUserName.Equals(.GetUserName) Then Return False

                If Not Me.UserNameAttribute.Equals(.UserNameAttribute) Then Return False

                If Not Me.SslOn.Equals(.SslOn) Then Return False
                ' Nested settings are compared by their own Equals.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False

                If Not Me.PortNo.Equals(.PortNo) Then Return False

                ' SslOn has already matched, so both sides share the same SSL state. The SSL port
                ' counts only when SSL is on. Example: both "Off" with SslPortNo "636" and "637"
                ' gives equal.
                If Me.IsSslOn() AndAlso Not Me.SslPortNo.Equals(.SslPortNo) Then Return False

                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False

                If Not Me.Referral.Equals(.Referral) Then Return False

                If Not Me.LdapUser.Equals(.LdapUser) Then Return False

                If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' SSL Is Enabled
        ''' </summary>
        ''' <returns>True if On, False if Off</returns>
        ''' <remarks>
        ''' Accessor of public variable
        ''' </remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Reading this property writes "Off" back into an empty or Nothing SslOn, so a
                ' read (including the one inside Equals) can change the object.
                If String.IsNullOrEmpty(Me.SslOn) Then
                    Me.SslOn = COMMON_OFF
                End If

                ' Only the exact text "On" reads as True; "on" or any other value reads as False.
                If Me.SslOn.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.SslOn = COMMON_ON
                Else
                    Me.SslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Alternate server is Enabled
        ''' </summary>
        ''' <returns>True if On, False if Off</returns>
        ''' <remarks>
        ''' Accessor of public variable
        ''' </remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Like IsSslOn, a read stores "Off" into an empty Referral, even though a new
                ' object starts with Referral "On".
                If String.IsNullOrEmpty(Me.Referral) Then
                    Me.Referral = COMMON_OFF
                End If

                If Me.Referral.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Referral = COMMON_ON
                Else
                    Me.Referral = COMMON_OFF
                End If
            End Set
        End Property

#End Region
    End Class


    ''' <summary>
    ''' Data structure of Authentication Server Information (include Alternative Servers information)
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

#Region "Parameters Name Constants"
        ''' <summary>
        ''' Allowed values of ServerType, matched exactly by WhatIsMyServerType.
        ''' </summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Ldap As String = "Ldap"
#End Region

#Region "Parameters"

        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <remarks>Accessor of public variable</remarks>
        Public Property Index() As String = "1"

        ''' <summary>
        ''' Entry
        ''' </summary>
        Public Property Entry() As String = "False"


        ''' <summary>
        ''' Server Name
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property ServerName() As String = ""


        ''' <summary>
        ''' Server Type
        ''' </summary>
        Public Property ServerType() As String = ServerType_ActiveDirectory

        ''' <summary>
        ''' Active Directory Info
        ''' </summary>
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo = New CActiveDirectoryInfo()

        ''' <summary>
        ''' Ntlm Info
        ''' </summary>
        Public Property NtlmInfo() As CNtlmInfo = New CNtlmInfo()

        ''' <summary>
        ''' Ldap Info
        ''' </summary>
        Public Property LdapServerInfo() As CLdapServerInfo = New CLdapServerInfo()


        ''' <summary>
        ''' Edit Flag
        ''' </summary>
        ''' <remarks>Accessor of public variable</remarks>
        Public Property EditFlag() As EEditFlag = EEditFlag.NotRegistered

#End Region


#Region "Instance"
        ''' <summary>
        ''' Class Constructor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Make new copy of this object
        ''' </summary>
        ''' <returns>new object that is copy of this object</returns>
        Public Function Copy() As CAuthenticationServerInfo
            ' EditFlag and the XML-ignored ServerName are copied too, so the copy keeps the state
            ' and name of the source.
            Dim objNewInfo As New CAuthenticationServerInfo

            With objNewInfo
                .Index = Me.Index
                .Entry = Me.Entry

                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy
                .NtlmInfo = Me.NtlmInfo.Copy
                .LdapServerInfo = Me.LdapServerInfo.Copy

                .EditFlag = Me.EditFlag

            End With

            Return objNewInfo
        End Function

        ''' <summary>
        ''' Compare two object
        ''' </summary>
        ''' <param name="objInfo">object to compare</param>
        ''' <returns>True if objects are same</returns>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' EditFlag is not compared, so two records with the same settings but a different
            ' state are equal.
            With objInfo
                If Not Index.Equals(.Index) Then Return False

                ' Entry is compared without regard to case, so "true" and "True" match. Entry must
                ' not be Nothing on either side.
                If Not Entry.ToUpper.Equals(.Entry.ToUpper) Then Return False

                If Not ServerName.Equals(.ServerName) Then Return False

                If Not ServerType.Equals(.ServerType) Then Return False

                If Not ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then Return False
                If Not NtlmInfo.Equals(.NtlmInfo) Then Return False
                If Not LdapServerInfo.Equals(.LdapServerInfo) Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' Entry of selected column
        ''' </summary>
        ''' <value>yes or no</value>
        ''' <remarks>
        ''' Accessor of public variable
        ''' </remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' Entry is converted from text to Boolean, so it must hold text VB can convert,
                ' such as "True" or "False". Other text raises InvalidCastException.
                Return Entry
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as the text "True" or "False".
                Entry = value
            End Set
        End Property

        ''' <summary>
        ''' Check IsEntry
        ''' </summary>
        ''' <returns>yes or no</returns>
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry but not as edited. Deleted and NotRegistered are not
            ' entries.
            Select Case EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check IsEdited
        ''' </summary>
        ''' <returns>yes or no</returns>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited even though IsEntry treats it as gone. Registered alone is
            ' not an edit.
            Select Case EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check IsError
        ''' </summary>
        ''' <returns>yes or no</returns>
        Public Function IsError() As Boolean
            Select Case EditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check IsDeleted
        ''' </summary>
        ''' <returns>yes or no</returns>
        Public Function IsDeleted() As Boolean
            Select Case EditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check is server is exist(Entry or Error)
        ''' </summary>
        ''' <returns>yes or no</returns>
        Public Function IsExist() As Boolean
            ' A deleted or never-registered record is neither an entry nor an error, so it does
            ' not exist.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Check this server is DEFAULT
        ''' </summary>
        ''' <returns>yes or no</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Indexes are compared as numbers, not text, so Index "01" matches "1". A numeric
            ' value outside the Integer range raises OverflowException in the conversion below.
            If Not IsNumeric(Me.Index) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False

            If CType(Me.Index, Integer) = CType(strDefaultNo, Integer) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Check this server is Alternative Server
        ''' </summary>
        ''' <returns>yes or no</returns>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            ' Same numeric comparison as IsDefault: "02" matches "2", and non-numeric text on
            ' either side gives False.
            If Not IsNumeric(Me.Index) Then Return False
            If Not IsNumeric(strAlternateServerNumber) Then Return False

            If CType(Me.Index, Integer) = CType(strAlternateServerNumber, Integer) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Get server type
        ''' </summary>
        ''' <returns>server type</returns>
        Public Function WhatIsMyServerType() As AuthServerType
            ' The match is case-sensitive. A ServerType matching none of the constants falls
            ' through and returns the zero value of AuthServerType.
            Select Case ServerType
                Case ServerType_ActiveDirectory
                    Return AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return AuthServerType.Ntlmv2
                Case ServerType_Ldap
                    Return AuthServerType.Ldap
            End Select
        End Function

        ''' <summary>
        ''' Set Default values
        ''' </summary>
        Public Sub SetDefault()
            ' Index and EditFlag are left alone, so the record keeps its slot and its state while
            ' its settings are reset.
            Entry = "False"
            ServerName = ""
            ServerType = ServerType_ActiveDirectory
            ActiveDirectoryInfo = New CActiveDirectoryInfo()
            NtlmInfo = New CNtlmInfo()
            LdapServerInfo = New CLdapServerInfo()
        End Sub

#End Region
    End Class


    ''' <summary>
    ''' List of Authentication Server Information
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

#Region "Accessor"
        ''' <summary>
        ''' Getter of specific object
        ''' </summary>
        ''' <param name="index">Index of object</param>
        ''' <value>object</value>
        ''' <returns>object</returns>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
                Return (CType(List.Item(index), CAuthenticationServerInfo))
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                List.Item(index) = value
            End Set
        End Property
#End Region

#Region "Instance"
        Public Overloads Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException, so the list never holds
            ' Nothing items. Returns the position of the new item.
            Return (List.Add(value))
        End Function

        Public Overloads Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' The list compares items with Object.Equals, which this class does not override. Only
            ' the same instance is found, not a Copy() or an Equals-matching record.
            Return (List.IndexOf(value))
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CAuthenticationServerInfo)
            ' Matching is by instance. CollectionBase raises ArgumentException when the value is
            ' not in the list.
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            ' True only for the same instance, not for a record with equal settings.
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Make new copy of list
        ''' </summary>
        ''' <returns>New Authentication Server Information List that is copy of this list</returns>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objNewInfo As New CAuthenticationServerInfoList

            ' Each item is copied through its own Copy(), and list order is kept.
            For i As Integer = 0 To Me.Count - 1
                objNewInfo.Add(Me.Item(i).Copy)
            Next

            Return objNewInfo
        End Function

        ''' <summary>
        ''' Compare two lists
        ''' </summary>
        ''' <param name="objInfo">object to compare</param>
        ''' <returns>True if objects are same</returns>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            If objInfo Is Nothing Then Return False

            ' Lists of different length are never equal. Two empty lists are equal.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Items are compared pairwise by position, so the same records in a different
                ' order are not equal. EditFlag differences are ignored by the item comparison.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next

            Return True

        End Function

        ''' <summary>
        ''' Check IsError
        ''' </summary>
        ''' <returns>yes or no</returns>
        Public Function IsError() As Boolean

            ' An empty list has no errors.
            For iCnt As Integer = 0 To Me.Count - 1
                If Me.Item(iCnt).IsError() Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' Check IsEdited
        ''' </summary>
        ''' <returns>yes or no</returns>
        Public Function IsEdited() As Boolean

            ' True if any one record is Modified, Appended or Deleted. An empty list returns
            ' False.
            For iCnt As Integer = 0 To Me.Count - 1
                If Me.Item(iCnt).IsEdited() Then Return True
            Next

            Return False
        End Function

#End Region

    End Class

End Namespace
