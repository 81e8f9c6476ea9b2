' Aggregates a device's user-authentication and account-tracking configuration from nested setting
' objects, together with a separate edit flag for each area. Copy deep-copies every nested object
' and all six edit flags, while Equals and CompareWithout_AssignedAuthUser compare only the
' setting content and skip the flags. Most decisions key on AuthMode.AuthType and
' TrackMode.TrackType, with AuthMode.MiddleServerUse taking precedence. Three mode properties turn
' that state into enums at different levels of detail, and the track checks, SimpleTrackMode and
' the IsSame comparisons build on them. Each Is*Error/Is*Edited pair reads exactly one edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine

Namespace UserAuth
	<System.Xml.Serialization.XmlType(TypeName:="AuthSetting")> _
	Public Class CAuthSetting

#Region "DefinitionOfConst"
		''' <summary>
		''' Const definition of BoxOperation
		''' </summary>
		''' <remarks></remarks>
		Public Const BoxOperation_Public As String = "Public"
		''' <summary>
		''' BoxOperation starts as BoxOperation_Public, and Equals compares it as text, so any other
		''' string stored there is simply a different value.
		''' </summary>
		Public Const BoxOperation_Delete As String = "Delete"
#End Region


#Region "Definition of Parameters"

		''' <summary>
		''' EditFlag Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myEditFlag As EEditFlag = EEditFlag.Registered

		''' <summary>
		''' CommonMode Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myCommonMode As New CCommonMode


		''' <summary>
		''' AuthMode Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myAuthMode As New CAuthMode

		''' <summary>
		''' TrackMode Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myTrackMode As New CTrackMode

		''' <summary>
		''' PublicUserSetting Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myPublicUserSetting As New CAuthUserSetting

		''' <summary>
		''' UserAndTrack Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myUserAndTrack As New CUserAndTrack

		''' <summary>
		''' AuthAndPrintSetting Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myAuthAndPrintSetting As New CAuthAndPrintSetting

		''' <summary>
		''' BoxOperation Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myBoxOperation As String = BoxOperation_Public

		''' <summary>
		''' PrintEasyAuthentication Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myPrintEasyAuthentication As New CPrintEasyAuthentication

		''' <summary>
		''' AuthDataSearch Field definition
		''' </summary>
		''' <remarks></remarks>
		Private myAuthDataSearch As New CAuthDataSearch
		''' <summary>
		''' StrengthenAuthSetting Field defintion
		''' </summary>
		''' <remarks></remarks>
		Private myStrengthenAuthSetting As New CStrengthenAuthSetting

        ''' <summary>
        ''' ServerEditFlag Field definition
        ''' </summary>
        Private myServerEditFlag As EEditFlag = EEditFlag.Registered


#End Region
		''' <summary>
		''' ServerGroupSetting
		''' </summary>
		Private myServerGroupSetting As New CServerGroupSetting

#Region "Definition of Property"

		''' <summary>
		''' EditFlag Property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property EditFlag() As EEditFlag
			Get
				' This flag has no XmlIgnore, so it is serialized with the settings; IsError and
				' IsEdited read its backing field.
				Return myEditFlag
			End Get
			Set(ByVal Value As EEditFlag)
				myEditFlag = Value
			End Set
		End Property

		''' <summary>
		''' CommonMode Property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CommonMode() As CCommonMode
			Get
				Return myCommonMode
			End Get
			Set(ByVal Value As CCommonMode)
				myCommonMode = Value
			End Set
		End Property

		''' <summary>
		''' AuthMode Property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthMode() As CAuthMode
			Get
				' AuthMode supplies the AuthType and MiddleServerUse strings that every mode
				' property switches on; if Nothing is assigned here, those properties throw.
				Return myAuthMode
			End Get
			Set(ByVal Value As CAuthMode)
				myAuthMode = Value
			End Set
		End Property

		''' <summary>
		''' TrackMode Property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TrackMode() As CTrackMode
			Get
				' TrackMode supplies the TrackType string. The TrackWithAuthentication setter is
				' the one place in this class that changes it.
				Return myTrackMode
			End Get
			Set(ByVal Value As CTrackMode)
				myTrackMode = Value
			End Set
		End Property

		''' <summary>
		''' PublicUserSetting Property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PublicUserSetting() As CAuthUserSetting
			Get
				' Equals and CompareWithout_AssignedAuthUser look at this setting only when this
				' instance's AuthMode.IsPublicUser is True and the other instance's AuthType
				' includes device authentication.
				Return myPublicUserSetting
			End Get
			Set(ByVal Value As CAuthUserSetting)
				myPublicUserSetting = Value
			End Set
		End Property

		''' <summary>
		''' UserAndTrack Property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property UserAndTrack() As CUserAndTrack
			Get
				Return myUserAndTrack
			End Get
			Set(ByVal Value As CUserAndTrack)
				myUserAndTrack = Value
			End Set
		End Property


		''' <summary>
		''' AuthAndPrintSetting
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthAndPrintSetting() As CAuthAndPrintSetting
			Get
				Return myAuthAndPrintSetting
			End Get
			Set(ByVal value As CAuthAndPrintSetting)
				myAuthAndPrintSetting = value
			End Set
		End Property

		''' <summary>
		''' BoxOperation property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxOperation() As String
			Get
				' The value is stored exactly as given; if Nothing is stored, Equals throws when
				' it reaches the BoxOperation comparison.
				Return myBoxOperation
			End Get
			Set(ByVal Value As String)
				myBoxOperation = Value
			End Set
		End Property


		''' <summary>
		''' PrintEasyAuthentication property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PrintEasyAuthentication() As CPrintEasyAuthentication
			Get
				Return myPrintEasyAuthentication
			End Get
			Set(ByVal Value As CPrintEasyAuthentication)
				myPrintEasyAuthentication = Value
			End Set
		End Property


		''' <summary>
		''' AuthDataSearch Property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthDataSearch() As CAuthDataSearch
			Get
				Return myAuthDataSearch
			End Get
			Set(ByVal Value As CAuthDataSearch)
				myAuthDataSearch = Value
			End Set
		End Property

		''' <summary>
		''' StrengthenAuthSetting property
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property StrengthenAuthSetting() As CStrengthenAuthSetting
			Get
				Return myStrengthenAuthSetting
			End Get
			Set(ByVal Value As CStrengthenAuthSetting)
				myStrengthenAuthSetting = Value
			End Set
		End Property

        ''' <summary>
        ''' ServerEditFlag Property
        ''' </summary>
        Public Property ServerEditFlag() As EEditFlag
            Get
                ' Serialized like EditFlag; IsServerError and IsServerEdited read its backing
                ' field.
                Return myServerEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myServerEditFlag = Value
            End Set
        End Property

		''' <summary>
		''' ServerGroupSetting Property
		''' </summary>
		Public Property ServerGroupSetting() As CServerGroupSetting
			Get
				Return myServerGroupSetting
			End Get
			Set(ByVal Value As CServerGroupSetting)
				myServerGroupSetting = Value
			End Set
		End Property
#End Region

		''' <summary>
		''' constructor
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()

		End Sub

		''' <summary>
		''' Copy this.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CAuthSetting
			' A new instance already has default members from the field initializers. Each nested
			' object is then replaced by a copy of this instance's member, so the two instances
			' share no object that can change.
			Dim objNewInfo As New CAuthSetting

			objNewInfo.EditFlag = Me.EditFlag
			objNewInfo.CommonMode = Me.CommonMode.Copy
			objNewInfo.AuthMode = Me.AuthMode.Copy
			objNewInfo.TrackMode = Me.TrackMode.Copy
			objNewInfo.PublicUserSetting = Me.PublicUserSetting.Copy
			objNewInfo.UserAndTrack = Me.UserAndTrack.Copy
			objNewInfo.AuthAndPrintSetting = Me.AuthAndPrintSetting.Copy
			objNewInfo.BoxOperation = Me.BoxOperation
			objNewInfo.PrintEasyAuthentication = Me.PrintEasyAuthentication.Copy
			objNewInfo.AuthDataSearch = Me.AuthDataSearch.Copy
			objNewInfo.StrengthenAuthSetting = Me.StrengthenAuthSetting.Copy
			' All six edit flags are copied, including the four marked XmlIgnore, so a copy keeps
			' read/write state that an XML round trip would drop.
			objNewInfo.ServerEditFlag = Me.ServerEditFlag
			objNewInfo.ServerDetailEditFlag = Me.ServerDetailEditFlag
			objNewInfo.ServerDownEditFlag = Me.ServerDownEditFlag
            objNewInfo.ExtensionServerEditFlag = Me.ExtensionServerEditFlag
            objNewInfo.JobExecutionEditFlag = Me.JobExecutionEditFlag
            objNewInfo.ServerGroupSetting = Me.ServerGroupSetting.Copy

            Return objNewInfo
		End Function

		''' <summary>
		''' Equal method
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
			' Only setting content is compared and no edit flag is checked, so two instances with
			' equal settings but different EditFlag values are Equal.
			Dim objTmpInfo As CAuthSetting = objInfo

			If Me.CommonMode.Equals(objTmpInfo.CommonMode) = False Then
				Return (False)
			End If

			If Me.AuthMode.Equals(objTmpInfo.AuthMode) = False Then
				Return (False)
			End If

			If Me.TrackMode.Equals(objTmpInfo.TrackMode) = False Then
				Return (False)
			End If

			' The first condition reads this instance and the second reads objInfo. For example,
			' when objInfo's AuthType is "Server", differences in PublicUserSetting are ignored
			' even if this instance has IsPublicUser True.
			If Me.AuthMode.IsPublicUser = True Then
				If objTmpInfo.AuthMode.AuthType = "Device" OrElse _
				   objTmpInfo.AuthMode.AuthType = "DeviceAndServer" OrElse _
				   objTmpInfo.AuthMode.AuthType = "DeviceAndExtServer" Then
					If Me.PublicUserSetting.Equals(objTmpInfo.PublicUserSetting) = False Then
						Return (False)
					End If
				End If
			End If

			If Me.UserAndTrack.Equals(objTmpInfo.UserAndTrack) = False Then
				Return (False)
			End If
			If Me.AuthAndPrintSetting.Equals(objTmpInfo.AuthAndPrintSetting) = False Then
				Return (False)
			End If
			If Me.BoxOperation.Equals(objTmpInfo.BoxOperation) = False Then
				Return (False)
			End If
			If Me.PrintEasyAuthentication.Equals(objTmpInfo.PrintEasyAuthentication) = False Then
				Return (False)
			End If

			If Me.AuthDataSearch.Equals(objTmpInfo.AuthDataSearch) = False Then
				Return False
			End If

			If Me.StrengthenAuthSetting.Equals(objTmpInfo.StrengthenAuthSetting) = False Then
				Return False
			End If

			If Me.ServerGroupSetting.Equals(objTmpInfo.ServerGroupSetting) = False Then
				Return (False)
			End If

			objTmpInfo = Nothing

			Return (True)
		End Function

#Region "TrackMode with UserAuthentication"

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property TrackWithAuthentication() As String
			Get
				' Returns Boolean.TrueString or Boolean.FalseString, that is "True" or "False".
				' AuthType "None" gives "False"; otherwise TrackType "OnWithUserAuthentication" or
				' "UserSelect" gives "True" and every other TrackType gives "False".
				Dim value As String

				If (AuthMode.AuthType.Equals("None") = True) Then
					value = Boolean.FalseString
				Else
					If (TrackMode.TrackType.Equals("OnWithUserAuthentication") = True) OrElse (TrackMode.TrackType.Equals("UserSelect") = True) Then
						value = Boolean.TrueString
					Else
						value = Boolean.FalseString
					End If
				End If

				Return value
			End Get
			Set(value As String)
				' The assigned value is ignored, and TrackMode left untouched, when AuthType is
				' "None" or TrackType is "None" or "Password".
				If (AuthMode.AuthType.Equals("None")) Then
					Return
				End If
				If (TrackMode.TrackType.Equals("None")) Then
					Return
				End If
				If (TrackMode.TrackType.Equals("Password")) Then
					Return
				End If

				' Convert.ToBoolean accepts "True" or "False" in any case, maps Nothing to False,
				' and throws FormatException for other text. Example: with AuthType "Device" and
				' TrackType "UserSelect", assigning "False" stores "AccountPassword" and the
				' getter then returns "False", while assigning "True" replaces "UserSelect" with
				' "OnWithUserAuthentication".
				If (Convert.ToBoolean(value)) Then
					TrackMode.TrackType = "OnWithUserAuthentication"
				Else
					TrackMode.TrackType = "AccountPassword"
				End If
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property IsTrackWithAuthentication() As Boolean
			Get

				' CBool turns the "True" or "False" text from TrackWithAuthentication back into a
				' Boolean.
				Return CBool(TrackWithAuthentication)
			End Get

		End Property
#End Region

#Region "for Correspondence 2KS-003"

		''' <summary>
		''' ServerDetailEditFlag Property
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property ServerDetailEditFlag() As EEditFlag
			Get
				' XmlIgnore keeps this flag out of serialized output, but Copy still carries it;
				' IsServerDetailError and IsServerDetailEdited read its backing field.
				Return myServerDetailEditFlag
			End Get
			Set(ByVal Value As EEditFlag)
				myServerDetailEditFlag = Value
			End Set
		End Property
		Private myServerDetailEditFlag As EEditFlag = EEditFlag.Registered

#End Region
#Region "for Correspondence 2KT-001"

		''' <summary>
		''' ServerDownEditFlag Property
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property ServerDownEditFlag() As EEditFlag
			Get
				' Not serialized either; read by IsServerDownError and IsServerDownEdited and
				' copied by Copy.
				Return myServerDownEditFlag
			End Get
			Set(ByVal Value As EEditFlag)
				myServerDownEditFlag = Value
			End Set
		End Property
		Private myServerDownEditFlag As EEditFlag = EEditFlag.Registered

#End Region

#Region " for Correspondence 2KT-038 "
        ''' <summary>
        ''' ExtensionServerEditFlag Property
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ExtensionServerEditFlag() As EEditFlag
            Get
                ' Not serialized; Copy keeps it, and the ExtensionServer Is* pair reads its
                ' backing field.
                Return myExtensionServerEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myExtensionServerEditFlag = Value
            End Set
        End Property
        Private myExtensionServerEditFlag As EEditFlag = EEditFlag.Registered
#End Region

#Region " for Correspondence 2KT-039 "
        ''' <summary>
        ''' JobExecutionEditFlag Property
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property JobExecutionEditFlag() As EEditFlag
            Get
                ' Not serialized; Copy keeps it, and the JobExecution Is* pair reads its backing
                ' field.
                Return myJobExecutionEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myJobExecutionEditFlag = Value
            End Set
        End Property
        Private myJobExecutionEditFlag As EEditFlag = EEditFlag.Registered
#End Region

#Region "Definition of Enumerate and Property for AuthenticateMode"

		''' <summary>
		''' None must stay the first member (value 0).
		''' </summary>
		Public Enum EAuthMode
			None
			Device
			Server
			DeviceTrack
			DeviceTrackWith
			ServerTrack
			ServerTrackWith
			TrackAccount
			TrackPasswordOnly
			MiddleServer
			DeviceServer
			DeviceServerTrack
			DeviceServerTrackWith
			''' <summary>
			''' AuthenticateMode returns this for any AuthType and TrackType combination it does not
			''' list.
			''' </summary>
			ErrorMode
		End Enum

		''' <summary>
		''' Check of TrackMode
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property IsTrackMode() As Boolean
			Get
				' Eight modes involve tracking, with or without user authentication, and give
				' True; None, Device, Server, DeviceServer, MiddleServer and ErrorMode give False.
				' Because AuthenticateMode checks MiddleServerUse "On" first, an active middle
				' server gives False whatever TrackType is.
				Select Case Me.AuthenticateMode

					Case EAuthMode.DeviceTrack, EAuthMode.DeviceTrackWith, EAuthMode.ServerTrack, EAuthMode.ServerTrackWith, EAuthMode.TrackAccount, EAuthMode.TrackPasswordOnly, EAuthMode.DeviceServerTrack, EAuthMode.DeviceServerTrackWith
						Return True

					Case Else
						Return False

				End Select
			End Get
		End Property

		''' <summary>
		''' Check of trackMode simple version
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property IsUserAndTrackMode() As Boolean
			Get
				' This is built on SimpleAuthenticateMode, so tracking without user authentication
				' (TrackAccount or TrackPasswordOnly) gives False here, although IsTrackMode gives
				' True for it.
				Select Case Me.SimpleAuthenticateMode

					Case EAuthModeSimple.UserAuthAndTrack
						Return (True)
					Case Else
						Return (False)
				End Select
			End Get
		End Property

		''' <summary>
		''' Check of UserMode simple version
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property IsUserMode() As Boolean
			Get
				' True only for user authentication without tracking, for example AuthType
				' "Server" with TrackType "None".
				Select Case Me.SimpleAuthenticateMode

					Case EAuthModeSimple.UserAuth
						Return (True)
					Case Else
						Return (False)
				End Select
			End Get
		End Property

		''' <summary>
		''' AuthenticateMode Property
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property AuthenticateMode() As EAuthMode
			Get
				' MiddleServerUse "On" is checked before AuthType, so it yields MiddleServer even
				' when AuthType is "Device". The match is an exact String.Equals, so "on" falls
				' through to the AuthType switch.
				Dim enumAuthenticateMode As EAuthMode

				' use middleServer
				If AuthMode.MiddleServerUse.Equals("On") Then
					enumAuthenticateMode = EAuthMode.MiddleServer
					Return enumAuthenticateMode
				End If

				' AuthType chooses the family and TrackType chooses the variant. "UserSelect" is
				' treated like "AccountPassword". "Password" is accepted only with AuthType
				' "None", and "OnWithUserAuthentication" only with the other types. Example:
				' "Server" with "OnWithUserAuthentication" gives ServerTrackWith, and "Device"
				' with "Password" gives ErrorMode.
				Select Case Me.AuthMode.AuthType
					Case "None"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthMode.None
							Case "AccountPassword", "UserSelect"
								enumAuthenticateMode = EAuthMode.TrackAccount
							Case "Password"
								enumAuthenticateMode = EAuthMode.TrackPasswordOnly
							Case Else
								enumAuthenticateMode = EAuthMode.ErrorMode
						End Select
					Case "Device"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthMode.Device
							Case "AccountPassword", "UserSelect"
								enumAuthenticateMode = EAuthMode.DeviceTrack
							Case "OnWithUserAuthentication"
								enumAuthenticateMode = EAuthMode.DeviceTrackWith
							Case Else
								enumAuthenticateMode = EAuthMode.ErrorMode
						End Select
					Case "Server"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthMode.Server
							Case "AccountPassword", "UserSelect"
								enumAuthenticateMode = EAuthMode.ServerTrack
							Case "OnWithUserAuthentication"
								enumAuthenticateMode = EAuthMode.ServerTrackWith
							Case Else
								enumAuthenticateMode = EAuthMode.ErrorMode
						End Select
					' Both combined types map to the DeviceServer family; only
					' SimpleAuthenticateMode_MideVan tells them apart.
					Case "DeviceAndServer", "DeviceAndExtServer"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthMode.DeviceServer
							Case "AccountPassword", "UserSelect"
								enumAuthenticateMode = EAuthMode.DeviceServerTrack
							Case "OnWithUserAuthentication"
								enumAuthenticateMode = EAuthMode.DeviceServerTrackWith
							Case Else
								enumAuthenticateMode = EAuthMode.ErrorMode
						End Select
					' AuthType "MiddleServer" gives MiddleServer without looking at TrackType.
					Case "MiddleServer"
						enumAuthenticateMode = EAuthMode.MiddleServer
					Case Else
						enumAuthenticateMode = EAuthMode.ErrorMode
				End Select

				Return enumAuthenticateMode
			End Get
		End Property

#End Region

#Region "TrackModeSimple"
		Public Enum ETrackModeSimple
			None
			Account
			Password
		End Enum

		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
			Get
				' Derived from SimpleAuthenticateMode: user authentication with tracking reports
				' Account, tracking alone reports Account or Password, and ErrorMode reports None.
				' MiddleServer has no Case, so the getter ends without Return and yields the enum
				' default, None.
				Select Case SimpleAuthenticateMode
					Case EAuthModeSimple.ErrorMode : Return ETrackModeSimple.None
					Case EAuthModeSimple.None : Return ETrackModeSimple.None
					Case EAuthModeSimple.TrackAccount : Return ETrackModeSimple.Account
					Case EAuthModeSimple.TrackPasswordOnly : Return ETrackModeSimple.Password
					Case EAuthModeSimple.UserAuth : Return ETrackModeSimple.None
					Case EAuthModeSimple.UserAuthAndTrack : Return ETrackModeSimple.Account
				End Select
			End Get
		End Property

#End Region

#Region "Definition of Enumerate and Property for SimpleAuthenticateMode"
		Public Enum EAuthModeSimple
			None
			UserAuth
			UserAuthAndTrack
			TrackAccount
			TrackPasswordOnly
			MiddleServer
			ErrorMode
		End Enum

		''' <summary>
		''' SimpleAuthenticateMode property
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
			Get
				' Applies the same MiddleServerUse precedence as AuthenticateMode, but Device,
				' Server and both combined types collapse into UserAuth or UserAuthAndTrack.
				Dim enumAuthenticateMode As EAuthModeSimple

				' use middleServer
				If AuthMode.MiddleServerUse.Equals("On") Then
					enumAuthenticateMode = EAuthModeSimple.MiddleServer
					Return enumAuthenticateMode
				End If


				Select Case Me.AuthMode.AuthType
					Case "None"
						' Without user authentication, "UserSelect" and "OnWithUserAuthentication"
						' both give ErrorMode here, whereas AuthenticateMode maps "UserSelect" to
						' TrackAccount.
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthModeSimple.None

							Case "AccountPassword"
								enumAuthenticateMode = EAuthModeSimple.TrackAccount

							Case "Password"
								enumAuthenticateMode = EAuthModeSimple.TrackPasswordOnly

							Case Else
								enumAuthenticateMode = EAuthModeSimple.ErrorMode

						End Select
					Case "Device"
						' With user authentication, every tracking type other than "None" merges
						' into UserAuthAndTrack, and "Password" gives ErrorMode.
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthModeSimple.UserAuth

							Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
								enumAuthenticateMode = EAuthModeSimple.UserAuthAndTrack

							Case Else
								enumAuthenticateMode = EAuthModeSimple.ErrorMode
						End Select
					Case "Server"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthModeSimple.UserAuth

							Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
								enumAuthenticateMode = EAuthModeSimple.UserAuthAndTrack

							Case Else
								enumAuthenticateMode = EAuthModeSimple.ErrorMode
						End Select
					Case "DeviceAndServer", "DeviceAndExtServer"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthModeSimple.UserAuth

							Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
								enumAuthenticateMode = EAuthModeSimple.UserAuthAndTrack

							Case Else
								enumAuthenticateMode = EAuthModeSimple.ErrorMode
						End Select
					Case "MiddleServer"
						enumAuthenticateMode = EAuthModeSimple.MiddleServer

					Case Else
						enumAuthenticateMode = EAuthModeSimple.ErrorMode
				End Select
				Return enumAuthenticateMode
			End Get
		End Property

		Public Enum EAuthModeSimple_MideVan
			None
			UserAuth
			UserAuthAndTrack
			TrackAccount
			TrackPasswordOnly
			MiddleServer
			Server
			TrackAndServer
			UserAuthAndServer
			UserAuthAndTrackAndServer
			UserAuthAndExtServer
			UserAuthAndTrackAndExtServer
			ErrorMode
		End Enum

		''' <summary>
		''' SimpleAuthenticateMode property
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property SimpleAuthenticateMode_MideVan() As EAuthModeSimple_MideVan
			Get
				' For AuthType "None" and "Device" this decides the same way as
				' SimpleAuthenticateMode, but server-based types keep their own members: "Server"
				' gives Server or TrackAndServer, "DeviceAndServer" gives UserAuthAndServer or
				' UserAuthAndTrackAndServer, and "DeviceAndExtServer" gives the ExtServer pair.
				Dim enumAuthenticateMode As EAuthModeSimple_MideVan

				' use middleServer
				If AuthMode.MiddleServerUse.Equals("On") Then
					enumAuthenticateMode = EAuthModeSimple_MideVan.MiddleServer
					Return enumAuthenticateMode
				End If


				Select Case Me.AuthMode.AuthType
					Case "None"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthModeSimple_MideVan.None

							Case "AccountPassword"
								enumAuthenticateMode = EAuthModeSimple_MideVan.TrackAccount

							Case "Password"
								enumAuthenticateMode = EAuthModeSimple_MideVan.TrackPasswordOnly

							Case Else
								enumAuthenticateMode = EAuthModeSimple_MideVan.ErrorMode

						End Select
					Case "Device"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthModeSimple_MideVan.UserAuth

							Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
								enumAuthenticateMode = EAuthModeSimple_MideVan.UserAuthAndTrack

							Case Else
								enumAuthenticateMode = EAuthModeSimple_MideVan.ErrorMode
						End Select
					Case "Server"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthModeSimple_MideVan.Server

							Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
								enumAuthenticateMode = EAuthModeSimple_MideVan.TrackAndServer

							Case Else
								enumAuthenticateMode = EAuthModeSimple_MideVan.ErrorMode
						End Select
					Case "DeviceAndServer"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthModeSimple_MideVan.UserAuthAndServer

							Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
								enumAuthenticateMode = EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

							Case Else
								enumAuthenticateMode = EAuthModeSimple_MideVan.ErrorMode
						End Select
					Case "MiddleServer"
						enumAuthenticateMode = EAuthModeSimple_MideVan.MiddleServer

					Case "DeviceAndExtServer"
						Select Case Me.TrackMode.TrackType
							Case "None"
								enumAuthenticateMode = EAuthModeSimple_MideVan.UserAuthAndExtServer

							Case "AccountPassword", "OnWithUserAuthentication", "UserSelect"
								enumAuthenticateMode = EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

							Case Else
								enumAuthenticateMode = EAuthModeSimple_MideVan.ErrorMode
						End Select

					Case Else
						enumAuthenticateMode = EAuthModeSimple_MideVan.ErrorMode
				End Select
				Return enumAuthenticateMode
			End Get
		End Property
#End Region

#Region " for Correspondence 2KT-005 "

		''' <summary>
		''' True when AuthType, TrackType and MiddleServerUse all match exactly. Otherwise it is
		''' also True when this instance uses user authentication with tracking "AccountPassword" or
		''' "OnWithUserAuthentication", and the target has an AuthType other than "None" with one of
		''' those two tracking types. Example: this "Device"/"AccountPassword" against a target
		''' "Server"/"OnWithUserAuthentication" gives True. "UserSelect" on either side never meets
		''' the second rule.
		''' </summary>
		Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
			If ((AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso _
				TrackMode.TrackType.Equals(target.TrackMode.TrackType)) AndAlso _
				AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse)) Then
				Return (True)
			Else
				' This instance's side must have an AuthType other than "None" or "MiddleServer"
				' and no middle server "On"; for the target, only AuthType "None" and the
				' TrackType are checked.
				If (AuthMode.AuthType.Equals("None") = False) And (AuthMode.AuthType.Equals("MiddleServer") = False) And (AuthMode.MiddleServerUse.Equals("On") = False) Then
					If TrackMode.TrackType.Equals("AccountPassword") OrElse TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
						If (target.AuthMode.AuthType.Equals("None") = False) Then
							If (target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication")) Then
								Return (True)
							End If
						End If
					End If
				End If
				Return (False)
			End If
		End Function

		''' <summary>
		''' Compares only six server-related members of AuthMode and ignores AuthType and TrackType,
		''' so settings with different authentication types can still return True. Each Equals is
		''' called on the target's member with this instance's member as the argument.
		''' </summary>
		Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
			If (target.AuthMode.ServerSetting.FunctionLimit.Equals(AuthMode.ServerSetting.FunctionLimit) = False) Then
				Return (False)
			End If
			If (target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(AuthMode.ServerSetting.ServerReconnectSetting) = False) Then
				Return (False)
			End If
			If (target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(AuthMode.ServerSetting.ActiveDirectoryTicket) = False) Then
				Return (False)
			End If
			If (target.AuthMode.OverWriteUserInfo.Equals(AuthMode.OverWriteUserInfo) = False) Then
				Return (False)
			End If
			If (target.AuthMode.AuthenticationCash.Equals(AuthMode.AuthenticationCash) = False) Then
				Return (False)
			End If
			If (target.AuthMode.EnableHomeAddress.Equals(AuthMode.EnableHomeAddress) = False) Then
				Return (False)
			End If

			Return (True)
		End Function

		''' <summary>
		''' Only NoBalanceJobExecution is compared; every other member may differ.
		''' </summary>
		Public Function IsSameJobExecutionSetting(ByVal target As CAuthSetting) As Boolean
			If (target.AuthMode.NoBalanceJobExecution.Equals(AuthMode.NoBalanceJobExecution) = False) Then
				Return (False)
			End If
			Return (True)
		End Function

#End Region

#Region " for Correspondence 2KT-040 "
		''' <summary>
		''' Compares the collapsed SimpleAuthenticateMode, so "Device"/"None" against
		''' "Server"/"None" returns True because both are UserAuth, and two settings that are both
		''' ErrorMode also return True.
		''' </summary>
		Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
			If Me.SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
				Return (True)
			Else
				Return (False)
			End If
		End Function
#End Region

#Region " for Correspondence 2KT-004 "
#Region "for Correspondence 2KT-005"
		'''' <summary>
		'''' Check whether AuthType is error
		'''' </summary>
		'''' <returns></returns>
		'''' <remarks></remarks>
		Public Function IsError() As Boolean
			' Both error states, ErrorReadFromDevice and ErrorWriteToDevice, count; Registered and
			' Edited do not. Each flag pair below reads only its own field, so an error held in
			' ServerEditFlag does not show here.
			Select Case myEditFlag
				Case EEditFlag.ErrorReadFromDevice, EEditFlag.ErrorWriteToDevice
					Return (True)
				Case Else
					Return (False)
			End Select
		End Function

		'''' <summary>
		'''' Check whether AuthType is updated
		'''' </summary>
		'''' <returns></returns>
		'''' <remarks></remarks>
		Public Function IsEdited() As Boolean
			' Only Edited counts; a flag in an error state is not reported as edited.
			Select Case myEditFlag
				Case EEditFlag.Edited
					Return (True)
				Case Else
					Return (False)
			End Select
		End Function
#End Region

#Region "for Correspondence 2KS-003"
		'''' <summary>
		'''' Check whether Server is error
		'''' </summary>
		'''' <returns></returns>
		'''' <remarks></remarks>
		Public Function IsServerError() As Boolean
			' Same two error states as IsError, read from ServerEditFlag.
			Select Case myServerEditFlag
				Case EEditFlag.ErrorReadFromDevice, EEditFlag.ErrorWriteToDevice
					Return (True)
				Case Else
					Return (False)
			End Select
		End Function

		'''' <summary>
		'''' Check whether Server is updated
		'''' </summary>
		'''' <returns></returns>
		'''' <remarks></remarks>
		Public Function IsServerEdited() As Boolean
			Select Case myServerEditFlag
				Case EEditFlag.Edited
					Return (True)
				Case Else
					Return (False)
			End Select
		End Function
#End Region

#Region "for Correspondence 2KS-003"
		'''' <summary>
		'''' Check whether Server detail is error
		'''' </summary>
		'''' <returns></returns>
		'''' <remarks></remarks>
		Public Function IsServerDetailError() As Boolean
			' Same error test applied to the server-detail flag, which is not serialized, so after
			' an XML round trip it is back at Registered.
			Select Case myServerDetailEditFlag
				Case EEditFlag.ErrorReadFromDevice, EEditFlag.ErrorWriteToDevice
					Return (True)
				Case Else
					Return (False)
			End Select
		End Function

		'''' <summary>
		'''' Check whether Server detail is updated
		'''' </summary>
		'''' <returns></returns>
		'''' <remarks></remarks>
		Public Function IsServerDetailEdited() As Boolean
			Select Case myServerDetailEditFlag
				Case EEditFlag.Edited
					Return (True)
				Case Else
					Return (False)
			End Select
		End Function
#End Region

#Region "for Correspondence 2KT-001"

		''' <summary>
		''' Check whether ServerDown is error
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsServerDownError() As Boolean
			' Same error test applied to the server-down flag.
			Select Case myServerDownEditFlag
				Case EEditFlag.ErrorReadFromDevice, EEditFlag.ErrorWriteToDevice
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' Check whether ServerDown is updated
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsServerDownEdited() As Boolean
			Select Case myServerDownEditFlag
				Case EEditFlag.Edited
					Return (True)
				Case Else
					Return (False)
			End Select
		End Function

#End Region

#Region " for Correspondence 2KT-039 "
        ''' <summary>
        ''' Check whether JobExecution is error
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsJobExecutionError() As Boolean
            ' Same error test applied to the job-execution flag.
            Select Case myJobExecutionEditFlag
                Case EEditFlag.ErrorReadFromDevice, EEditFlag.ErrorWriteToDevice
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' Check whether JobExecution is updated
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsJobExecutionEdited() As Boolean
            Select Case myJobExecutionEditFlag
                Case EEditFlag.Edited
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
#End Region

#Region " for Correspondence 2KT-038 "
        ''' <summary>
        ''' Check whether ExtensionServer is error
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExtensionServerError() As Boolean
            ' Same error test applied to the extension-server flag.
            Select Case myExtensionServerEditFlag
                Case EEditFlag.ErrorReadFromDevice, EEditFlag.ErrorWriteToDevice
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Check whether ExtensionServer is updated
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExtensionServerEdited() As Boolean
            Select Case myExtensionServerEditFlag
                Case EEditFlag.Edited
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
#End Region

		''' <summary>
		''' Equality comparison macro except settings item of AssignedAuthUser
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function CompareWithout_AssignedAuthUser(ByVal objInfo As CAuthSetting) As Boolean
			' Identical to Equals except that AuthMode is compared through its
			' CompareWithout_AssignedAuthUser instead of Equals. Every other member, including the
			' conditional PublicUserSetting check, is compared the same way, and no edit flag is
			' checked.
			Dim objTmpInfo As CAuthSetting = objInfo

			If Me.CommonMode.Equals(objTmpInfo.CommonMode) = False Then
				Return (False)
			End If

			If Me.AuthMode.CompareWithout_AssignedAuthUser(objTmpInfo.AuthMode) = False Then
				Return (False)
			End If

			If Me.TrackMode.Equals(objTmpInfo.TrackMode) = False Then
				Return (False)
			End If

			If Me.AuthMode.IsPublicUser = True Then
				If objTmpInfo.AuthMode.AuthType = "Device" OrElse _
				   objTmpInfo.AuthMode.AuthType = "DeviceAndServer" OrElse _
				   objTmpInfo.AuthMode.AuthType = "DeviceAndExtServer" Then
					If Me.PublicUserSetting.Equals(objTmpInfo.PublicUserSetting) = False Then
						Return (False)
					End If
				End If
			End If

			If Me.UserAndTrack.Equals(objTmpInfo.UserAndTrack) = False Then
				Return (False)
			End If
			If Me.AuthAndPrintSetting.Equals(objTmpInfo.AuthAndPrintSetting) = False Then
				Return (False)
			End If
			If Me.BoxOperation.Equals(objTmpInfo.BoxOperation) = False Then
				Return (False)
			End If
			If Me.PrintEasyAuthentication.Equals(objTmpInfo.PrintEasyAuthentication) = False Then
				Return (False)
			End If

			If Me.AuthDataSearch.Equals(objTmpInfo.AuthDataSearch) = False Then
				Return False
			End If

			If Me.StrengthenAuthSetting.Equals(objTmpInfo.StrengthenAuthSetting) = False Then
				Return False
			End If

			If Me.ServerGroupSetting.Equals(objTmpInfo.ServerGroupSetting) = False Then
				Return (False)
			End If

			objTmpInfo = Nothing

			Return (True)
		End Function
#End Region
	End Class
End Namespace
