Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace UserAuth.Parameter
	''' <summary>
	''' Sets the XML type name apart from the class name, so renaming the class does not change
	''' saved XML.
	''' </summary>
	<XmlType(TypeName:="AuthenticationServerInfo")> _
	Public Class CAuthenticationServerInfo
		Private myIndex As String = "1"
		''' <summary>
		''' Kept as "True"/"False" text so that IsEntryInfo can parse it with CBool.
		''' </summary>
		Private myEntry As String = "False"
		Private myServerName As String = ""
		Private myServerType As String = ServerType_ActiveDirectory
		Private myActiveDirectoryInfo As New CActiveDirectoryInfo
		Private myNtlmInfo As New CNtlmInfo
		Private myNdsInfo As New CNdsInfo
		Private myLdapServerInfo As New CLdapServerInfo
		''' <summary>
		''' A new entry starts as NotRegistered, so IsEntry, IsEdited and IsExist are all False
		''' until the flag is set.
		''' </summary>
		Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

		''' <summary>
		''' These strings are the values stored in XML and matched in WhatIsMyServerType. Changing
		''' one leaves saved data unreadable as that type.
		''' </summary>
		Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
		Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
		Public Const ServerType_Ldap As String = "Ldap"
		Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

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

		Public Property ServerName() As String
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

		Public Property NdsInfo() As CNdsInfo
			Get
				Return myNdsInfo
			End Get
			Set(ByVal Value As CNdsInfo)
				myNdsInfo = Value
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

		''' <summary>
		''' Copies this instance.
		''' </summary>
		''' <returns>CAuthenticationServerInfo.</returns>
		Public Function Copy() As CAuthenticationServerInfo
			Dim objInfo As CAuthenticationServerInfo = New CAuthenticationServerInfo
			With objInfo
				.Index = Index
				.Entry = Entry
				.ServerName = ServerName
				.ServerType = ServerType
				' The nested info objects are copied too, so changing the copy does not touch the
				' original. These properties must not be Nothing.
				.ActiveDirectoryInfo = ActiveDirectoryInfo.Copy
				.NtlmInfo = NtlmInfo.Copy
				.NdsInfo = NdsInfo.Copy
				.LdapServerInfo = LdapServerInfo.Copy
				.EditFlag = EditFlag
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Equalses the specified object information.
		''' </summary>
		''' <param name="objInfo">The object information.</param>
		''' <returns>System.Boolean.</returns>
		Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
			With objInfo
				' Compares field by field with case-sensitive String.Equals. EditFlag is not
				' compared, so two entries that differ only in edit state are equal. objInfo and
				' this instance's string fields must not be Nothing.
				If Not Me.Index.Equals(.Index) Then
					Return False
				ElseIf Not Me.Entry.Equals(.Entry) Then
					Return False
				ElseIf Not Me.ServerName.Equals(.ServerName) Then
					Return False
				ElseIf Not Me.ServerType.Equals(.ServerType) Then
					Return False
				ElseIf Not Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then
					Return False
				ElseIf Not Me.NtlmInfo.Equals(.NtlmInfo) Then
					Return False
				ElseIf Not Me.NdsInfo.Equals(.NdsInfo) Then
					Return False
				ElseIf Not Me.LdapServerInfo.Equals(.LdapServerInfo) Then
					Return False
				End If
			End With

			Return True
		End Function

		''' <summary>
		''' Excluded from XML; only the Entry string is saved.
		''' </summary>
		<XmlIgnore()> _
		Public Property IsEntryInfo() As Boolean
			Get
				' Entry holds text so that it serializes as a string. CBool accepts "True"/"False"
				' in any case. Any other text, including "", throws InvalidCastException. The
				' setter always writes "True" or "False".
				Return CBool(myEntry)
			End Get
			Set(ByVal Value As Boolean)
				myEntry = CStr(Value)
			End Set
		End Property

		''' <summary>
		''' Determines whether this instance is entry.
		''' </summary>
		''' <returns>
		'''   <c>true</c> if this instance is entry; otherwise, <c>false</c>.</returns>
		Public Function IsEntry() As Boolean
			' Registered, Appended and Modified count as present. Deleted, NotRegistered, OnError
			' and OnErrorDuplicate do not.
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
					Return True
				Case CEnumDefine.EEditFlag.Deleted
					Return False
				Case Else
			End Select
			Return False
		End Function

		''' <summary>
		''' Determines whether this instance is edited.
		''' </summary>
		''' <returns><c>true</c> if this instance is edited; otherwise, <c>false</c>.</returns>
		Public Function IsEdited() As Boolean
			Select Case myEditFlag
				' Registered is not an edit. Deleted is an edit that still has to be applied.
				Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
			End Select
			Return False
		End Function

		''' <summary>
		''' Determines whether this instance is error.
		''' </summary>
		''' <returns><c>true</c> if this instance is error; otherwise, <c>false</c>.</returns>
		Public Function IsError() As Boolean
			Select Case myEditFlag
				' Both error states count. IsEntry returns False for them.
				Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
			End Select

			Return False
		End Function

		''' <summary>
		''' Determines whether this instance is deleted.
		''' </summary>
		''' <returns><c>true</c> if this instance is deleted; otherwise, <c>false</c>.</returns>
		Public Function IsDeleted() As Boolean
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
			End Select

			Return False
		End Function

		''' <summary>
		''' Determines whether this instance is exist.
		''' </summary>
		''' <returns><c>true</c> if this instance is exist; otherwise, <c>false</c>.</returns>
		Public Function IsExist() As Boolean
			' An entry in error still counts as existing, so it is kept alongside the present
			' ones.
			Return (IsEntry() Or IsError())
		End Function

		''' <summary>
		''' Determines whether the specified string default number is default.
		''' </summary>
		''' <param name="strDefaultNo">The string default number.</param>
		''' <returns><c>true</c> if the specified string default no is default; otherwise, <c>false</c>.</returns>
		Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

			If IsNumeric(myIndex) = False Then
				Return False
			ElseIf IsNumeric(strDefaultNo) = False Then
				Return False
			End If

			' Compares numerically, so "01" matches "1". CInt rounds half to even, so "2.5"
			' matches "2". An index outside the Int32 range passes IsNumeric but makes CInt throw
			' OverflowException.
			If CInt(myIndex) = CInt(strDefaultNo) Then
				Return True
			Else
				Return False
			End If
		End Function

		''' <summary>
		''' Identifies the authserverenum type of my server.
		''' </summary>
		''' <returns>CEnumDefine.AuthServerType.</returns>
		Public Function WhatIsMyServerType() As CEnumDefine.AuthServerType
			' Matching is exact and case-sensitive. A string that matches no case falls out of the
			' Select and returns the enum's zero value.
			Select Case myServerType
				Case ServerType_ActiveDirectory
					Return CEnumDefine.AuthServerType.ActiveDirectory
				Case ServerType_Ntlm
					Return CEnumDefine.AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return CEnumDefine.AuthServerType.Ntlmv2
                Case ServerType_Nds
					Return CEnumDefine.AuthServerType.Nds
				Case ServerType_Ldap
					Return CEnumDefine.AuthServerType.Ldap
				Case ServerType_NdsOverTcpIp
					Return CEnumDefine.AuthServerType.NdsOverTcpIp
			End Select
		End Function

		''' <summary>
		''' Sets the default.
		''' </summary>
		Public Sub SetDefault()
			' Index and EditFlag are kept, so the entry stays in its slot and keeps its edit state
			' while its contents return to the field defaults.
			myEntry = "False"
			myServerName = ""
			myServerType = ServerType_ActiveDirectory
			myActiveDirectoryInfo = New CActiveDirectoryInfo
			myNtlmInfo = New CNtlmInfo
			myNdsInfo = New CNdsInfo
			myLdapServerInfo = New CLdapServerInfo
		End Sub
	End Class


	''' <summary>
	''' Class CAuthenticationServerInfoList.
	''' </summary>
	<XmlType(TypeName:="AuthenticationServerInfoList")> _
	Public Class CAuthenticationServerInfoList
		Inherits CollectionBase

		''' <summary>
		''' Gets or sets the <see cref="CAuthenticationServerInfo"/> at the specified index.
		''' </summary>
		''' <value>The <see cref="CAuthenticationServerInfo"/>.</value>
		Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
			Get
				' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
				Return CType(List(index), CAuthenticationServerInfo)
			End Get
			Set(ByVal Value As CAuthenticationServerInfo)
				List(index) = Value
			End Set
		End Property

		''' <summary>
		''' Adds the specified value.
		''' </summary>
		''' <param name="value">The value.</param>
		''' <returns>System.Int32.</returns>
		Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
			Return (List.Add(value))
		End Function

		''' <summary>
		''' Indexes the of.
		''' </summary>
		''' <param name="value">The value.</param>
		''' <returns>System.Int32.</returns>
		Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
			' List.IndexOf, Remove and Contains call Object.Equals. The typed Equals overload does
			' not override it, so these match by reference, not by content.
			Return (List.IndexOf(value))
		End Function

		''' <summary>
		''' Inserts the specified index.
		''' </summary>
		''' <param name="index">The index.</param>
		''' <param name="value">The value.</param>
		Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
			List.Insert(index, value)
		End Sub

		''' <summary>
		''' Removes the specified value.
		''' </summary>
		''' <param name="value">The value.</param>
		Public Sub Remove(ByVal value As CAuthenticationServerInfo)
			List.Remove(value)
		End Sub

		''' <summary>
		''' Determines whether [contains] [the specified value].
		''' </summary>
		''' <param name="value">The value.</param>
		''' <returns><c>true</c> if [contains] [the specified value]; otherwise, <c>false</c>.</returns>
		Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
			Return List.Contains(value)
		End Function

		''' <summary>
		''' Copies this instance.
		''' </summary>
		''' <returns>CAuthenticationServerInfoList.</returns>
		Public Function Copy() As CAuthenticationServerInfoList
			Dim objInfo As CAuthenticationServerInfoList = _
									 New CAuthenticationServerInfoList

			For iLoop As Integer = 0 To Count - 1
				' Each element is copied, so the new list shares no entries with this one.
				objInfo.Add(Item(iLoop).Copy)
			Next
			Return objInfo
		End Function

		''' <summary>
		''' Equalses the specified object information.
		''' </summary>
		''' <param name="objInfo">The object information.</param>
		''' <returns>System.Boolean.</returns>
		Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
			' Nothing never equals a list, even an empty one.
			If objInfo Is Nothing Then
				Return False
			ElseIf objInfo.Count <> Count Then
				Return False
			End If

			For iLoop As Integer = 0 To Count - 1
				' Compares by position, so the same entries in a different order are not equal.
				If Not objInfo.Item(iLoop).Equals(Item(iLoop)) Then
					Return False
				End If
			Next
			Return True
		End Function

		''' <summary>
		''' Determines whether this instance is error.
		''' </summary>
		''' <returns><c>true</c> if this instance is error; otherwise, <c>false</c>.</returns>
		Public Function IsError() As Boolean
			' True if any entry is in error. An empty list returns False.
			For i As Integer = 0 To Count - 1
				If Item(i).IsError Then
					Return True
				End If
			Next
			Return False
		End Function

		''' <summary>
		''' Determines whether this instance is edited.
		''' </summary>
		''' <returns><c>true</c> if this instance is edited; otherwise, <c>false</c>.</returns>
		Public Function IsEdited() As Boolean
			' True if any entry is Appended, Modified or Deleted. An empty list returns False.
			For i As Integer = 0 To Count - 1
				If Item(i).IsEdited Then
					Return True
				End If
			Next
			Return False
		End Function
	End Class


	''' <summary>
	''' Class CAuthMode.
	''' </summary>
	<XmlType(TypeName:="AuthMode")> _
	Public Class CAuthMode

		''' <summary>
		''' Empty by default, which matches none of the AuthType constants.
		''' </summary>
		Private myAuthType As String = ""
		Private myMiddleServerUse As String = COMMON_OFF
		Private myAuthCardIDAddition As String = COMMON_OFF
		Private myCountRemoteManagement As String = COMMON_OFF
		Private myListOn As String = "False"
		Private myAssignedAuthUser As String = "0"
		Private myPublicUser As String = "False"
		Private myBoxAdmin As String = "False"
		Private myAuthenticationCash As String = COMMON_OFF
		Private myOverWriteUserInfo As String = COMMON_OFF
		Private myDefaultAuthType As String = "Device"
		Private myServerSetting As New CServerSetting
		Private myPublicUserDefaultLogin As String = PUDefaultLogin_Disable
		Private myEnableHomeAddress As String = COMMON_OFF
		Private mySendAddressLimit As String = ""

		Public Const AuthType_None As String = "None"
		Public Const AuthType_Server As String = "Server"
		Public Const AuthType_Device As String = "Device"
		Public Const AuthType_DeviceAndServer As String = "DeviceAndServer"
		Public Const AuthType_MiddleServer As String = "MiddleServer"

		''' <summary>
		''' The PU default login_ enable
		''' </summary>
		Public Const PUDefaultLogin_Enable As String = "Enable"
		''' <summary>
		''' The PU default login_ disable
		''' </summary>
		Public Const PUDefaultLogin_Disable As String = "Disable"

		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		Public Const DefaultAuthType_Device As String = "Device"
		Public Const DefaultAuthType_Server As String = "Server"

		Public Property AuthType() As String
			Get
				Return myAuthType
			End Get
			Set(ByVal Value As String)
				myAuthType = Value
			End Set
		End Property

		Public Property MiddleServerUse() As String
			Get
				Return myMiddleServerUse
			End Get
			Set(ByVal Value As String)
				myMiddleServerUse = Value
			End Set
		End Property

		Public Property AuthCardIDAddition() As String
			Get
				Return myAuthCardIDAddition
			End Get
			Set(ByVal Value As String)
				myAuthCardIDAddition = Value
			End Set
		End Property

		Public Property CountRemoteManagement() As String
			Get
				Return myCountRemoteManagement
			End Get
			Set(ByVal Value As String)
				myCountRemoteManagement = Value
			End Set
		End Property

		Public Property ListOn() As String
			Get
				Return myListOn
			End Get
			Set(ByVal Value As String)
				myListOn = Value
			End Set
		End Property

		Public Property AssignedAuthUser() As String
			Get
				Return myAssignedAuthUser
			End Get
			Set(ByVal Value As String)
				myAssignedAuthUser = Value
			End Set
		End Property

		Public Property PublicUser() As String
			Get
				Return myPublicUser
			End Get
			Set(ByVal Value As String)
				myPublicUser = Value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the PublicUserDefaultLogin
		''' </summary>
		Public Property PublicUserDefaultLogin() As String
			Get
				Return myPublicUserDefaultLogin
			End Get
			Set(ByVal Value As String)
				myPublicUserDefaultLogin = Value
			End Set
		End Property

		Public Property BoxAdmin() As String
			Get
				Return myBoxAdmin
			End Get
			Set(ByVal Value As String)
				myBoxAdmin = Value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the authentication cash.
		''' </summary>
		''' <value>The authentication cash.</value>
		Public Property AuthenticationCash() As String
			Get
				Return myAuthenticationCash
			End Get
			Set(ByVal Value As String)
				myAuthenticationCash = Value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the over write user information.
		''' </summary>
		''' <value>The over write user information.</value>
		Public Property OverWriteUserInfo() As String
			Get
				Return myOverWriteUserInfo
			End Get
			Set(ByVal Value As String)
				myOverWriteUserInfo = Value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the default type of the auth.
		''' </summary>
		''' <value>The default type of the auth.</value>
		Public Property DefaultAuthType() As String
			Get
				Return myDefaultAuthType
			End Get
			Set(ByVal Value As String)
				myDefaultAuthType = Value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the server setting.
		''' </summary>
		''' <value>The server setting.</value>
		Public Property ServerSetting() As CServerSetting
			Get
				Return myServerSetting
			End Get
			Set(ByVal Value As CServerSetting)
				myServerSetting = Value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the EnableHomeAddress.
		''' </summary>
		Public Property EnableHomeAddress() As String
			Get
				Return myEnableHomeAddress
			End Get
			Set(ByVal Value As String)
				myEnableHomeAddress = Value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the SendAddressLimit
		''' </summary>
		Public Property SendAddressLimit() As String
			Get
				Return mySendAddressLimit
			End Get
			Set(ByVal Value As String)
				mySendAddressLimit = Value
			End Set
		End Property

		''' <summary>
		''' Copies this instance.
		''' </summary>
		''' <returns>CAuthMode.</returns>
		Public Function Copy() As CAuthMode
			Dim objInfo As CAuthMode = New CAuthMode

			With objInfo
				.AuthType = AuthType
                .MiddleServerUse = MiddleServerUse
                .AuthCardIDAddition = AuthCardIDAddition
                .CountRemoteManagement = CountRemoteManagement
                .ListOn = ListOn
				.AssignedAuthUser = AssignedAuthUser
				.PublicUser = PublicUser
				.PublicUserDefaultLogin = PublicUserDefaultLogin
				.BoxAdmin = BoxAdmin
				.AuthenticationCash = AuthenticationCash
				.OverWriteUserInfo = OverWriteUserInfo
				.DefaultAuthType = DefaultAuthType
				' ServerSetting is copied, not shared. It must not be Nothing.
				.ServerSetting = ServerSetting.Copy
				.EnableHomeAddress = EnableHomeAddress
				.SendAddressLimit = SendAddressLimit
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Equalses the specified object information.
		''' </summary>
		''' <param name="objInfo">The object information.</param>
		''' <returns>System.Boolean.</returns>
		Public Function Equals(ByVal objInfo As CAuthMode) As Boolean
			With objInfo
				' This instance's string fields must not be Nothing. A Nothing on the other side
				' only makes the compare False.
				If Not Me.AuthType.Equals(.AuthType) Then
					Return False
                ElseIf Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then
                    Return False
                ElseIf Not Me.AuthCardIDAddition.Equals(.AuthCardIDAddition) Then
					Return False
				ElseIf Not Me.CountRemoteManagement.Equals(.CountRemoteManagement) Then
					Return False
				ElseIf Not Me.IsListOn.Equals(.IsListOn) Then
					Return False
				ElseIf Not Me.AssignedAuthUser.Equals(.AssignedAuthUser) Then
					Return False
				ElseIf Not Me.IsPublicUser.Equals(.IsPublicUser) Then
					Return False
				ElseIf Not Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) Then
					Return False
				ElseIf Not Me.IsBoxAdmin.Equals(.IsBoxAdmin) Then
					Return False
				ElseIf Not Me.AuthenticationCash.Equals(.AuthenticationCash) Then
					Return False
				ElseIf Not Me.OverWriteUserInfo.Equals(.OverWriteUserInfo) Then
					Return False
				ElseIf Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then
					Return False
				ElseIf Not Me.ServerSetting.Equals(.ServerSetting) Then
					Return False
				ElseIf Not Me.EnableHomeAddress.Equals(.EnableHomeAddress) Then
					Return False
				ElseIf Not Me.SendAddressLimit.Equals(.SendAddressLimit) Then
					Return False
				End If
			End With
			Return True
		End Function

        Public Function IsAuthTypeServer() As Boolean

            ' Exact, case-sensitive match. DeviceAndServer and MiddleServer do not count as
            ' Server.
            If AuthType_Server.Equals(AuthType) Then
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Excluded from XML; only the ListOn string is saved. The same holds for the other Is
        ''' properties.
        ''' </summary>
        <XmlIgnore()> _
		Public Property IsListOn() As Boolean
			Get
				' CBool throws for text that is not "True"/"False" in some casing, including "".
				' The setter writes "True" or "False".
				Return CBool(myListOn)
			End Get
			Set(ByVal Value As Boolean)
				myListOn = CStr(Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsPublicUser() As Boolean
			Get
				Return CBool(myPublicUser)
			End Get
			Set(ByVal Value As Boolean)
				myPublicUser = CStr(Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsBoxAdmin() As Boolean
			Get
				Return CBool(myBoxAdmin)
			End Get
			Set(ByVal Value As Boolean)
				myBoxAdmin = CStr(Value)
			End Set
		End Property

		''' <summary>
		''' Gets or sets the is public user default login.
		''' </summary>
		''' <value>The is public user default login.</value>
		<XmlIgnore()> _
		Public Property IsPublicUserDefaultLogin() As Boolean
			Get
				' Only the exact, case-sensitive "Enable" gives True. "enable" or "" read as
				' disabled.
				If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myPublicUserDefaultLogin = PUDefaultLogin_Enable
				Else
					myPublicUserDefaultLogin = PUDefaultLogin_Disable
				End If
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsEnableHomeAddress() As Boolean
			Get
				If myEnableHomeAddress = COMMON_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					myEnableHomeAddress = COMMON_ON
				Else
					myEnableHomeAddress = COMMON_OFF
				End If
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsSendAddressLimit() As Boolean
			Get
				' The default value is "", which reads as False until the setter writes "On" or
				' "Off".
				If mySendAddressLimit = COMMON_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					' Goes through the SendAddressLimit property rather than the field. Both write
					' the same field.
					SendAddressLimit = COMMON_ON
				Else
					SendAddressLimit = COMMON_OFF
				End If
			End Set
		End Property

        'Middle Server Use
        <XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get

                ' Reading this property writes back: an empty or Nothing value is replaced by
                ' "Off". After one read, the raw string that Equals compares and XML saves has
                ' changed. The same applies to the four getters below.
                If String.IsNullOrEmpty(myMiddleServerUse) Then
                    myMiddleServerUse = COMMON_OFF
                End If

                If myMiddleServerUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myMiddleServerUse = COMMON_ON
                Else
                    myMiddleServerUse = COMMON_OFF
                End If
            End Set
        End Property

        'Auth Card ID Addition
        <XmlIgnore()> _
        Public Property IsAuthCardIDAddition() As Boolean
            Get

                If String.IsNullOrEmpty(myAuthCardIDAddition) Then
                    myAuthCardIDAddition = COMMON_OFF
                End If

                If myAuthCardIDAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myAuthCardIDAddition = COMMON_ON
                Else
                    myAuthCardIDAddition = COMMON_OFF
                End If
            End Set
        End Property

        'Count Remote Management
        <XmlIgnore()> _
        Public Property IsCountRemoteManagement() As Boolean
            Get

                If String.IsNullOrEmpty(myCountRemoteManagement) Then
                    myCountRemoteManagement = COMMON_OFF
                End If

                If myCountRemoteManagement.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myCountRemoteManagement = COMMON_ON
                Else
                    myCountRemoteManagement = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets a value indicating whether this instance is authentication cash.
        ''' </summary>
        ''' <value><c>true</c> if this instance is authentication cash; otherwise, <c>false</c>.</value>
        <XmlIgnore()> _
		Public Property IsAuthenticationCash() As Boolean
			Get

                If String.IsNullOrEmpty(myAuthenticationCash) Then
                    myAuthenticationCash = COMMON_OFF
                End If

                If myAuthenticationCash.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myAuthenticationCash = COMMON_ON
                Else
                    myAuthenticationCash = COMMON_OFF
                End If
            End Set
		End Property

        ''' <summary>
        ''' Gets or sets a value indicating whether this instance is over write user information.
        ''' </summary>
        ''' <value><c>true</c> if this instance is over write user information; otherwise, <c>false</c>.</value>
        <XmlIgnore()> _
		Public Property IsOverWriteUserInfo() As Boolean
			Get

                If String.IsNullOrEmpty(myOverWriteUserInfo) Then
                    myOverWriteUserInfo = COMMON_OFF
                End If

                If myOverWriteUserInfo.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myOverWriteUserInfo = COMMON_ON
                Else
                    myOverWriteUserInfo = COMMON_OFF
                End If
            End Set
		End Property
	End Class

End Namespace
