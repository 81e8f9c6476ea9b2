' Describes one LDAP server entry of a simple server group, stored almost entirely as strings such
' as "On"/"Off" and "True"/"False", together with a typed collection of such entries. The
' constructor and SetDefault load the same default settings. Copy builds a matching entry, and
' Equals decides field by field whether two entries hold the same settings, skipping some
' differences such as a search range whose base is empty. An EEditFlag records each entry's edit
' state; the Is... methods read it, and the list's IsError and IsEdited combine it over all
' entries.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine


Namespace UserAuth.Parameter
    <XmlType("SimpleServerGroupServerInfo")> _
    Public Class CSimpleServerGroupServerInfo

#Region "Field"
        ''' <summary>
        ''' Index is kept as text, but IsDefault reads it as an integer.
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' Entry holds Boolean text ("False" by default); IsEntryInfo converts it with CBool and
        ''' CStr.
        ''' </summary>
        Private myEntry As String
        Private myTimeOut As String
        Private myServerKind As String
        Private myServerAddress As String
        Private mySearchBase As String
        Private mySearchRange As String
        Private mySearchBase2 As String
        Private mySearchRange2 As String
        Private mySearchBase3 As String
        Private mySearchRange3 As String
        Private mySearchAttribute As String
        Private myGetUserName As String
        Private myUserNameAttribute As String
        Private mySslOn As String
        ''' <summary>
        ''' VerificationStrength and LdapUser are the only nested objects; Copy and Equals hand them
        ''' to their own Copy and Equals methods.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myLdapUser As CLdapUser
        Private myReferral As String
        ''' <summary>
        ''' Edit state of the entry. It starts as NotRegistered, is not changed by SetDefault, and
        ''' drives IsEntry, IsEdited, IsError and IsDeleted.
        ''' </summary>
        Private myEditFlag As EEditFlag

#End Region

#Region "Consts"
        ''' <summary>
        ''' IsSslOn and IsReferral test for exactly these strings, so a lowercase "on" reads as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const ServerKind_Other As String = "Other"
        Public Const ServerKind_WinServer As String = "WinServer"
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        Public Const SearchRange_EntireTree As String = "EntireTree"
        Public Const SearchRange_OneHierarchy As String = "OneHierarchy"
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Defaults include ports 389 and 636, the standard LDAP and LDAPS ports, Simple
        ''' authentication, and SSL and referral switched off. SetDefault repeats these values for
        ''' everything except Index and EditFlag.
        ''' </summary>
        Public Sub New()
            myIndex = "0"
            myEntry = "False"
            myTimeOut = "60"
            myServerKind = ServerKind_Other
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchRange = SearchRange_EntireTree
            mySearchBase2 = ""
            mySearchRange2 = SearchRange_EntireTree
            mySearchBase3 = ""
            mySearchRange3 = SearchRange_EntireTree
            mySearchAttribute = ""
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = ""
            mySslOn = COMMON_OFF
            myVerificationStrength = New CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_OFF

            ' Because NotRegistered is in none of IsEntry's True cases, a new entry reports
            ' IsEntry, IsEdited and IsExist as False.
            myEditFlag = EEditFlag.NotRegistered
        End Sub
#End Region

#Region "Property"
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Public Property ServerKind() As String
            Get
                Return myServerKind
            End Get
            Set(ByVal value As String)
                myServerKind = value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property

        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal value As String)
                mySearchRange = value
            End Set
        End Property

        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal value As String)
                mySearchBase2 = value
            End Set
        End Property

        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal value As String)
                mySearchRange2 = value
            End Set
        End Property

        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal value As String)
                mySearchBase3 = value
            End Set
        End Property

        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal value As String)
                mySearchRange3 = value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' With XmlIgnore, XmlSerializer neither writes nor reads this value, so an entry rebuilt
        ''' from XML keeps the constructor's CardId.
        ''' </summary>
        <XmlIgnore()> _
        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal value As String)
                myGetUserName = value
            End Set
        End Property

        ''' <summary>
        ''' Also skipped by XML, so after deserialization this is the constructor's empty string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal value As String)
                myUserNameAttribute = value
            End Set
        End Property

        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property

        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                myLdapUser = value
            End Set
        End Property

        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Strings are assigned as they are. VerificationStrength and LdapUser are passed through
        ''' their own Copy methods instead of being assigned, so both must not be Nothing. EditFlag
        ''' is copied too, so the clone has the same edit state.
        ''' </summary>
        Public Function Copy() As CSimpleServerGroupServerInfo
            Dim target As New CSimpleServerGroupServerInfo
            With target
                .Index = Me.Index
                .Entry = Me.Entry
                .TimeOut = Me.TimeOut
                .ServerKind = Me.ServerKind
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
                .EditFlag = Me.EditFlag
            End With
            Return target
        End Function

        ''' <summary>
        ''' objInfo and this entry's string properties must not be Nothing, because each check calls
        ''' Equals or ToUpper on them. The checks stop at the first mismatch. This overload does not
        ''' override Object.Equals, so the list's IndexOf, Contains and Remove do not use it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSimpleServerGroupServerInfo) As Boolean
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                ' Entry is the only field compared case-insensitively, so "True" and "TRUE" match;
                ' all the other strings use ordinal, case-sensitive String.Equals.
                If Me.Entry.ToUpper.Equals(.Entry.ToUpper) = False Then
                    Return False
                End If

                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If

                ' A ServerKind mismatch is forgiven only when both sides are null or empty. For
                ' example, "" here and Nothing there count as equal, while "Other" against ""
                ' returns False.
                If Me.ServerKind.Equals(.ServerKind) = False Then
                    If System.String.IsNullOrEmpty(.ServerKind) = False OrElse _
                       System.String.IsNullOrEmpty(Me.ServerKind) = False Then
                        Return False
                    End If
                End If

                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If Me.SearchBase.Equals(.SearchBase) = False Then
                    Return False
                End If

                ' SearchBase has already matched, so both bases are equal here. A different
                ' SearchRange matters only when that base is non-empty: two entries with base ""
                ' and ranges EntireTree and OneHierarchy still compare equal.
                If Me.SearchRange.Equals(.SearchRange) = False Then
                    If System.String.IsNullOrEmpty(.SearchBase) = False OrElse _
                       System.String.IsNullOrEmpty(Me.SearchBase) = False Then
                        Return False
                    End If
                End If
                If Me.SearchBase2.Equals(.SearchBase2) = False Then
                    Return False
                End If

                ' The same rule applies to the second base and range pair.
                If Me.SearchRange2.Equals(.SearchRange2) = False Then
                    If System.String.IsNullOrEmpty(.SearchBase2) = False OrElse _
                       System.String.IsNullOrEmpty(Me.SearchBase2) = False Then
                        Return False
                    End If
                End If
                If Me.SearchBase3.Equals(.SearchBase3) = False Then
                    Return False
                End If

                ' The same rule applies to the third base and range pair.
                If Me.SearchRange3.Equals(.SearchRange3) = False Then
                    If System.String.IsNullOrEmpty(.SearchBase3) = False OrElse _
                       System.String.IsNullOrEmpty(Me.SearchBase3) = False Then
                        Return False
                    End If
                End If
                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then
                    Return False
                End If

                If Me.GetUserName.Equals(.GetUserName) = False Then
                    Return False
                End If

                If Me.UserNameAttribute.Equals(.UserNameAttribute) = False Then
                    Return False
                End If

                If Me.SslOn.Equals(.SslOn) = False Then
                    Return False
                End If

                ' The comparison of the nested verification settings is left to
                ' CVerificationStrength.Equals.
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If

                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If

                ' SslOn has already matched, so both entries share the same SSL state. SslPortNo
                ' is compared only when that state is "On", so with SSL off, ports 636 and 637
                ' compare equal. Reading IsSslOn here can also rewrite this entry's empty SslOn to
                ' "Off".
                If Me.IsSslOn = True Then
                    If Me.SslPortNo.Equals(.SslPortNo) = False Then
                        Return False
                    End If
                End If
                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then
                    Return False
                End If

                If Me.Referral.Equals(.Referral) = False Then
                    Return False
                End If

                ' LdapUser is compared last, through CLdapUser's own Equals.
                If Me.LdapUser.Equals(.LdapUser) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' CBool accepts "True" or "False" in any letter case, or numeric text where any nonzero
        ''' value is True; any other text, including "", raises InvalidCastException. The setter
        ''' stores CStr's "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                myEntry = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' True for Modified, Appended and Registered. False for Deleted and for any other state,
        ''' including the NotRegistered set by the constructor.
        ''' </summary>
        Public Function IsEntry() As Boolean

            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case EEditFlag.Appended
                    Return True
                Case EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' True for Modified, Appended and Deleted, so a Registered entry that was not changed
        ''' counts as unedited. CSimpleServerGroupServerInfoList.IsEdited is built on this.
        ''' </summary>
        Public Function IsEdited() As Boolean

            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case EEditFlag.Appended
                    Return True
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Only OnError and OnErrorDuplicate count as errors; the list's IsError returns True if
        ''' any entry is in one of these states.
        ''' </summary>
        Public Function IsError() As Boolean

            Select Case myEditFlag
                Case EEditFlag.OnError
                    Return True
                Case EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Deleted is the only state that returns True here; IsEntry returns False for it, while
        ''' IsEdited returns True.
        ''' </summary>
        Public Function IsDeleted() As Boolean

            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' An entry exists if IsEntry or IsError holds. Or evaluates both calls, and both only read
        ''' myEditFlag.
        ''' </summary>
        Public Function IsExist() As Boolean

            Return IsEntry() Or IsError()

        End Function

        ''' <summary>
        ''' Index and strDefaultNo are compared as integers, so "007" and "7" match. Non-numeric
        ''' text on either side returns False before any conversion is tried.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            If Not IsNumeric(Me.myIndex) Then
                Return False
            End If

            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            If CType(Me.myIndex, Integer) = CType(strDefaultNo, Integer) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' The getter first turns an empty or Nothing SslOn into "Off", so reading this property
        ''' can change the stored field. Only the exact text "On" gives True.
        ''' </summary>
        <XmlIgnore()> Public Property IsSslOn() As Boolean
            Get
                If String.IsNullOrEmpty(Me.mySslOn) = True Then
                    Me.mySslOn = COMMON_OFF
                End If

                If Me.mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.mySslOn = COMMON_ON
                Else
                    Me.mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rules as IsSslOn, applied to Referral: empty text becomes "Off", and
        ''' only "On" reads as True.
        ''' </summary>
        <XmlIgnore()> Public Property IsReferral() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myReferral) = True Then
                    Me.myReferral = COMMON_OFF
                End If
                If Me.myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myReferral = COMMON_ON
                Else
                    Me.myReferral = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Resets every setting to the constructor's values but keeps Index and EditFlag, so the
        ''' entry keeps its position and edit state. The nested objects are replaced with new
        ''' instances rather than reset in place.
        ''' </summary>
        Public Sub SetDefault()
            myEntry = "False"
            myTimeOut = "60"
            myServerKind = ServerKind_Other
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchRange = SearchRange_EntireTree
            mySearchBase2 = ""
            mySearchRange2 = SearchRange_EntireTree
            mySearchBase3 = ""
            mySearchRange3 = SearchRange_EntireTree
            mySearchAttribute = ""
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = ""
            mySslOn = COMMON_OFF
            myVerificationStrength = New CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"

            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_OFF
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Ordered collection of server entries on top of CollectionBase. IndexOf, Contains and Remove
    ''' match through Object.Equals, which is reference identity here, not the typed Equals.
    ''' </summary>
    <XmlType("SimpleServerGroupServerInfoList")> _
    Public Class CSimpleServerGroupServerInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Method"
        Public Default Property Item(ByVal index As Integer) As CSimpleServerGroupServerInfo
            Get
                Return CType(list.Item(index), CSimpleServerGroupServerInfo)
            End Get
            Set(ByVal value As CSimpleServerGroupServerInfo)
                Me.List.Item(index) = CType(value, CSimpleServerGroupServerInfo)
            End Set
        End Property

        Public Function Add(ByVal value As CSimpleServerGroupServerInfo) As Integer
            Return Me.List.Add(CType(value, CSimpleServerGroupServerInfo))
        End Function


        Public Function IndexOf(ByVal value As CSimpleServerGroupServerInfo) As Integer
            Return Me.List.IndexOf(CType(value, CSimpleServerGroupServerInfo))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSimpleServerGroupServerInfo)
            Me.List.Insert(index, CType(value, CSimpleServerGroupServerInfo))
        End Sub

        Public Sub Remove(ByVal value As CSimpleServerGroupServerInfo)
            Me.List.Remove(CType(value, CSimpleServerGroupServerInfo))
        End Sub

        Public Function Contains(ByVal value As CSimpleServerGroupServerInfo) As Boolean
            Return Me.List.Contains(CType(value, CSimpleServerGroupServerInfo))
        End Function

        ''' <summary>
        ''' Each entry is copied through its own Copy and added in the same order, so the list must
        ''' not contain Nothing.
        ''' </summary>
        Public Function Copy() As CSimpleServerGroupServerInfoList
            Dim target As New CSimpleServerGroupServerInfoList

            For i As Integer = 0 To Me.Count - 1
                target.Add(Me(i).Copy)
            Next

            Return target
        End Function

        ''' <summary>
        ''' Order-sensitive: entry i of objInfo is compared with entry i of this list. A Nothing
        ''' argument or a different Count returns False before any entry is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSimpleServerGroupServerInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1

                ' The argument's entry calls Equals with this list's entry. Its SslPortNo check
                ' therefore depends on the argument entry's SSL state, which the earlier SslOn
                ' check has already made equal.
                If objInfo.Item(i).Equals(Me(i)) = False Then
                    Return False
                End If

            Next

            Return True

        End Function

        ''' <summary>
        ''' Returns True at the first entry in an error state; an empty list returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns True at the first entry that is Modified, Appended or Deleted; an empty list
        ''' returns False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

    End Class
End Namespace
