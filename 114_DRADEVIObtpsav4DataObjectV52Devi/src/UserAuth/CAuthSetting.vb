' Holds a device's user-authentication settings as a set of child parameter objects and reduces
' them to mode values. The AuthType and MiddleServerUse strings on AuthMode, together with
' TrackType on TrackMode, drive every derived property. AuthenticateMode and
' SimpleAuthenticateMode map them to enum values, SimpleTrackMode and IsSameAuthModeForDetailWrite
' build on SimpleAuthenticateMode, and TrackWithAuthentication reads and rewrites TrackType. All
' derived properties carry XmlIgnore, so XML serialization holds only the stored settings. Copy
' and Equals walk the same child objects, while EditFlag and ServerEditFlag are two independent
' states tested by IsError/IsEdited and IsServerError/IsServerEdited.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter


Namespace UserAuth
	''' <summary>
	''' 認証モード(Ｖ３互換)
	''' </summary>
	<XmlType("AuthSetting")> _
	Public Class CAuthSetting
		''' <summary>
		''' Result type of SimpleTrackMode: tracking is off, by account, or by password alone.
		''' </summary>
		Public Enum ETrackModeSimple
			None
			Account
			Password
		End Enum

		''' <summary>
		''' Result of AuthenticateMode; the Track suffix marks AccountPassword or UserSelect
		''' tracking, and TrackWith marks OnWithUserAuthentication tracking, on top of Device,
		''' Server or DeviceServer authentication.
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
			ErrorMode
		End Enum

        ''' <summary>
        ''' Result of SimpleAuthenticateMode, which folds Device, Server and DeviceAndServer
        ''' authentication into UserAuth or UserAuthAndTrack.
        ''' </summary>
        Public Enum EAuthModeSimple
            None
            UserAuth
            UserAuthAndTrack
            TrackAccount
            TrackPasswordOnly
            MiddleServer
            ErrorMode
        End Enum

#Region "Local Constant"
		''' <summary>
		''' Values for BoxOperation; Public is also the initial value of myBoxOperation.
		''' </summary>
		Public Const BoxOperation_Public As String = "Public"
		Public Const BoxOperation_Delete As String = "Delete"
#End Region

#Region "Local Variant"
		''' <summary>
		''' Every child settings object is created here, so a new instance returns no Nothing from
		''' its getters unless a setter assigns one; the derived properties below read AuthMode and
		''' TrackMode without null checks.
		''' </summary>
		Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
		Private myCommonMode As Parameter.CCommonMode = New Parameter.CCommonMode
		Private myAuthMode As Parameter.CAuthMode = New Parameter.CAuthMode
		Private myTrackMode As Parameter.CTrackMode = New Parameter.CTrackMode
		Private myPublicUserSetting As Parameter.CAuthUserSetting = New Parameter.CAuthUserSetting
		Private myUserAndTrack As Parameter.CUserAndTrack = New Parameter.CUserAndTrack
		Private myAuthAndPrintSetting As Parameter.CAuthAndPrintSetting = New Parameter.CAuthAndPrintSetting
		Private myBoxOperation As String = BoxOperation_Public
		Private myPrintEasyAuthentication As Parameter.CPrintEasyAuthentication = New Parameter.CPrintEasyAuthentication

		Dim myAuthDataSearch As Parameter.CAuthDataSearch = New Parameter.CAuthDataSearch

		''' <summary>
		''' 状態
		''' </summary>
		Dim myServerEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
#End Region

#Region "property"
		''' <summary>
		''' 状態
		''' </summary>
		Public Property EditFlag() As Common.CEnumDefine.EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal Value As Common.CEnumDefine.EEditFlag)
				myEditFlag = Value
			End Set
		End Property

		''' <summary>
		''' 共通設定
		''' </summary>
		Public Property CommonMode() As Parameter.CCommonMode
			Get
				Return myCommonMode
			End Get
			Set(ByVal Value As Parameter.CCommonMode)
				myCommonMode = Value
			End Set
		End Property

		''' <summary>
		''' 本体認証機能
		''' </summary>
		Public Property AuthMode() As Parameter.CAuthMode
			Get
				Return myAuthMode
			End Get
			Set(ByVal Value As Parameter.CAuthMode)
				myAuthMode = Value
			End Set
		End Property

		''' <summary>
		''' アカウントトラック
		''' </summary>
		Public Property TrackMode() As Parameter.CTrackMode
			Get
				Return myTrackMode
			End Get
			Set(ByVal Value As Parameter.CTrackMode)
				myTrackMode = Value
			End Set
		End Property

		''' <summary>
		''' PUBLIC User Setting
		''' </summary>
		Public Property PublicUserSetting() As Parameter.CAuthUserSetting
			Get
				Return myPublicUserSetting
			End Get
			Set(ByVal Value As Parameter.CAuthUserSetting)
				myPublicUserSetting = Value
			End Set
		End Property

		''' <summary>
		''' User and Track
		''' </summary>
		Public Property UserAndTrack() As Parameter.CUserAndTrack
			Get
				Return myUserAndTrack
			End Get
			Set(ByVal Value As Parameter.CUserAndTrack)
				myUserAndTrack = Value
			End Set
		End Property

		''' <summary>
		''' Authentication And Print Settings
		''' </summary>
		Public Property AuthAndPrintSetting() As Parameter.CAuthAndPrintSetting
			Get
				Return myAuthAndPrintSetting
			End Get
			Set(ByVal Value As Parameter.CAuthAndPrintSetting)
				myAuthAndPrintSetting = Value
			End Set
		End Property

		''' <summary>
		''' ボックスを設定する
		''' </summary>
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal Value As String)
                myBoxOperation = Value
            End Set
        End Property

		''' <summary>
		''' クイック認証
		''' </summary>
		Public Property PrintEasyAuthentication() As Parameter.CPrintEasyAuthentication
			Get
				Return myPrintEasyAuthentication
			End Get
			Set(ByVal Value As Parameter.CPrintEasyAuthentication)
				myPrintEasyAuthentication = Value
			End Set
		End Property

		''' <summary>
		''' 認証情報検索
		''' </summary>
		Public Property AuthDataSearch() As Parameter.CAuthDataSearch
			Get
				Return myAuthDataSearch
			End Get
			Set(ByVal Value As Parameter.CAuthDataSearch)
				myAuthDataSearch = Value
			End Set
		End Property

		''' <summary>
		''' 状態
		''' </summary>
		Public Property ServerEditFlag() As Common.CEnumDefine.EEditFlag
			Get
				' Independent of EditFlag: only IsServerError and IsServerEdited test it, Copy
				' carries it over, and Equals ignores it.
				Return myServerEditFlag
			End Get
			Set(ByVal Value As Common.CEnumDefine.EEditFlag)
				myServerEditFlag = Value
			End Set
		End Property
#End Region

		''' <summary>
		''' ｺﾋﾟｰ
		''' </summary>
		Public Function Copy() As CAuthSetting
			' Gives the new instance the result of each child's own Copy method rather than the
			' child objects themselves; the two edit flags and the BoxOperation string are
			' assigned directly.
			Dim objNew As CAuthSetting = New CAuthSetting

			With objNew
				.EditFlag = EditFlag
				.CommonMode = CommonMode.Copy()
				.AuthMode = AuthMode.Copy()
				.TrackMode = TrackMode.Copy()
				.PublicUserSetting = PublicUserSetting.Copy()
				.UserAndTrack = UserAndTrack.Copy()
				.AuthAndPrintSetting = AuthAndPrintSetting.Copy()
				.BoxOperation = BoxOperation
				.PrintEasyAuthentication = PrintEasyAuthentication.Copy()
				.AuthDataSearch = AuthDataSearch.Copy()
				.ServerEditFlag = ServerEditFlag
			End With
			Copy = objNew
		End Function

		''' <summary>
		''' 等号比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CAuthSetting) As Boolean
			' Compares the nine settings members pairwise through each child's Equals and stops at
			' the first mismatch. EditFlag and ServerEditFlag are not compared, so settings that
			' differ only in edit state are equal. A Nothing argument throws
			' NullReferenceException at the first member access.
			With objInfo
				If CommonMode.Equals(.CommonMode) = False Then Return False
				If AuthMode.Equals(.AuthMode) = False Then Return False
				If TrackMode.Equals(.TrackMode) = False Then Return False
				If PublicUserSetting.Equals(.PublicUserSetting) = False Then Return False
				If UserAndTrack.Equals(.UserAndTrack) = False Then Return False
				If AuthAndPrintSetting.Equals(.AuthAndPrintSetting) = False Then Return False
				' String.Equals is ordinal and case-sensitive, so "public" does not match
				' "Public".
				If BoxOperation.Equals(.BoxOperation) = False Then Return False
				If PrintEasyAuthentication.Equals(.PrintEasyAuthentication) = False Then Return False
				If AuthDataSearch.Equals(.AuthDataSearch) = False Then Return False

				Return True
			End With
		End Function

#Region "Property"
		''' <summary>
		''' トラック時に認証
		''' </summary>
        <XmlIgnore()> Public Property TrackWithAuthentication() As String
            Get
                ' Gives "True" only when AuthType is not None and TrackType is
                ' OnWithUserAuthentication or UserSelect; e.g. Device with UserSelect gives
                ' "True", and Device with AccountPassword gives "False".
                If AuthMode.AuthType.Equals("None") Then
                    Return Boolean.FalseString
                ElseIf TrackMode.TrackType.Equals("OnWithUserAuthentication") OrElse _
                    TrackMode.TrackType.Equals("UserSelect") Then
                    Return Boolean.TrueString
                Else
                    Return Boolean.FalseString
                End If
            End Get
            Set(ByVal Value As String)
                ' Rewrites TrackType only when AuthType is not None and TrackType is neither None
                ' nor Password, so this setter never switches tracking on or off; in every other
                ' case the value is ignored.
                If AuthMode.AuthType.Equals("None") Then
                Else
                    If TrackMode.TrackType.Equals("None") Then
                    ElseIf TrackMode.TrackType.Equals("Password") Then
                    Else
                        ' Convert.ToBoolean accepts "True"/"False" in any case, returns False for
                        ' Nothing, and throws FormatException for other text. False turns
                        ' UserSelect or OnWithUserAuthentication into AccountPassword, so a read
                        ' after writing "False" gives "False".
                        If Convert.ToBoolean(Value) = True Then
                            TrackMode.TrackType = "OnWithUserAuthentication"
                        Else
                            TrackMode.TrackType = "AccountPassword"
                        End If
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' トラック時に認証(Boolean)
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property IsTrackWithAuthentication() As Boolean
            Get
                ' The getter above returns only Boolean.TrueString or FalseString, which CBool
                ' converts directly.
                Return CBool(TrackWithAuthentication)
            End Get
        End Property

		''' <summary>
		''' 認証モード{本体,サーバー,ローカル認証(ローカル認証、センサー)、Aridoca認証、DeviationOption}を取得する
		''' </summary>
		<XmlIgnore()> Public ReadOnly Property AuthenticateMode() As EAuthMode
			Get
				'-- No.425、837 Ver.2.10 2009.05.20 ADD START
				If AuthMode.MiddleServerUse.Equals("On") Then
					' MiddleServerUse "On" overrides AuthType and TrackType, e.g. Device with
					' AccountPassword still yields MiddleServer.
					Return EAuthMode.MiddleServer
				End If
				'-- No.425、837 Ver.2.10 2009.05.20 ADD END
				Select Case AuthMode.AuthType
					' Without authentication: None gives None, AccountPassword or UserSelect gives
					' TrackAccount, Password gives TrackPasswordOnly, and OnWithUserAuthentication
					' falls to ErrorMode.
					Case "None"
						Select Case TrackMode.TrackType
							Case "None"
								Return EAuthMode.None
							Case "AccountPassword", "UserSelect"
								Return EAuthMode.TrackAccount
							Case "Password"
								Return EAuthMode.TrackPasswordOnly
							Case Else
								Return EAuthMode.ErrorMode
						End Select
					' Device with UserSelect yields DeviceTrack; Password tracking is not listed
					' and gives ErrorMode.
					Case "Device"
						Select Case TrackMode.TrackType
							Case "None"
								Return EAuthMode.Device
							Case "AccountPassword", "UserSelect"
								Return EAuthMode.DeviceTrack
							Case "OnWithUserAuthentication"
								Return EAuthMode.DeviceTrackWith
							Case "UserSelect"
								Return EAuthMode.DeviceTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select
					' Same pattern for Server, e.g. Server with OnWithUserAuthentication gives
					' ServerTrackWith, and Password gives ErrorMode.
					Case "Server"
						Select Case TrackMode.TrackType
							Case "None"
								Return EAuthMode.Server
							Case "AccountPassword", "UserSelect"
								Return EAuthMode.ServerTrack
							Case "OnWithUserAuthentication"
								Return EAuthMode.ServerTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select
                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthMode.DeviceServer
                            Case "AccountPassword", "UserSelect"
                                Return EAuthMode.DeviceServerTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthMode.DeviceServerTrackWith
                            Case Else
                                Return EAuthMode.ErrorMode
                        End Select
					' Reached when AuthType itself is MiddleServer while MiddleServerUse is not
					' On; TrackType is not consulted.
					Case "MiddleServer"
						Return EAuthMode.MiddleServer

					Case Else
						'-- AuthType 異常の場合
						Return EAuthMode.ErrorMode
				End Select
			End Get
		End Property
#End Region

		''' <summary>
		''' トラックモードを取得する
		''' </summary>
		<XmlIgnore()> Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
			Get
				' Derived from SimpleAuthenticateMode rather than from TrackType, so MiddleServer
				' and ErrorMode both report None, and UserAuthAndTrack reports Account even when
				' TrackType is OnWithUserAuthentication or UserSelect.
				Select Case SimpleAuthenticateMode
					Case EAuthModeSimple.ErrorMode
						Return ETrackModeSimple.None
					Case EAuthModeSimple.None
						Return ETrackModeSimple.None
					Case EAuthModeSimple.TrackAccount
						Return ETrackModeSimple.Account
					Case EAuthModeSimple.TrackPasswordOnly
						Return ETrackModeSimple.Password
					Case EAuthModeSimple.UserAuth
						Return ETrackModeSimple.None
                    Case EAuthModeSimple.UserAuthAndTrack
                        Return ETrackModeSimple.Account
					Case Else
						Return ETrackModeSimple.None
				End Select
			End Get
		End Property

        ''' <summary>
        ''' 認証モード{本体,サーバー,ローカル認証(ローカル認証、センサー)、Aridoca認証、DeviationOption}を取得する
        ''' </summary>
        <XmlIgnore()> Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
            Get
                ' Same precedence as AuthenticateMode: MiddleServerUse "On" wins before AuthType
                ' is examined.
                If AuthMode.MiddleServerUse.Equals("On") Then
                    Return EAuthModeSimple.MiddleServer
                End If
                Select Case AuthMode.AuthType
                    ' UserSelect is not listed in this branch, so None with UserSelect yields
                    ' ErrorMode here, while AuthenticateMode gives TrackAccount.
                    Case "None"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.None
                            Case "AccountPassword"
                                Return EAuthModeSimple.TrackAccount
                            Case "Password"
                                Return EAuthModeSimple.TrackPasswordOnly
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    ' Every accepted tracking type with authentication collapses to
                    ' UserAuthAndTrack, so Device/AccountPassword and
                    ' Device/OnWithUserAuthentication give the same value; Password gives
                    ' ErrorMode.
                    Case "Device"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    ' Server and DeviceAndServer use the identical mapping, so the simple mode
                    ' does not tell the three authentication types apart.
                    Case "Server"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "DeviceAndServer"
                        Select Case TrackMode.TrackType
                            Case "None"
                                Return EAuthModeSimple.UserAuth
                            Case "AccountPassword"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "OnWithUserAuthentication"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case "UserSelect"
                                Return EAuthModeSimple.UserAuthAndTrack
                            Case Else
                                Return EAuthModeSimple.ErrorMode
                        End Select
                    Case "MiddleServer"
                        Return EAuthModeSimple.MiddleServer
                    Case Else
                        Return EAuthModeSimple.ErrorMode
                End Select
            End Get
        End Property

		''' <summary>
        ''' 認証モード{本体,ローカル認証、サーバー,アクセスマネージャサーバー}を比較する
        ''' </summary>
		Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean
            ' First test: identical AuthType, TrackType and MiddleServerUse strings always match.
            If AuthMode.AuthType.Equals(target.AuthMode.AuthType) _
            AndAlso TrackMode.TrackType.Equals(target.TrackMode.TrackType) _
            AndAlso AuthMode.MiddleServerUse.Equals(target.AuthMode.MiddleServerUse) Then
                Return True
            End If
            ' Second test: this side needs an AuthType other than None or MiddleServer,
            ' MiddleServerUse not On, and AccountPassword or OnWithUserAuthentication tracking.
            ' The target is checked only for AuthType not None and the same two track types. E.g.
            ' Device/AccountPassword against Server/OnWithUserAuthentication gives True. And does
            ' not short-circuit, so all three conditions are evaluated.
            If Not AuthMode.AuthType.Equals("None") _
            And Not AuthMode.AuthType.Equals("MiddleServer") _
            And Not AuthMode.MiddleServerUse.Equals("On") Then
                If TrackMode.TrackType.Equals("AccountPassword") _
                    OrElse TrackMode.TrackType.Equals("OnWithUserAuthentication") _
                Then
                    If Not target.AuthMode.AuthType.Equals("None") Then
                        If target.TrackMode.TrackType.Equals("AccountPassword") _
                            OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication") _
                        Then
                            Return True
                        End If
                    End If
                End If
            End If
            ' Anything else differs, e.g. UserSelect or Password tracking that does not match the
            ' target's strings exactly.
            Return False
		End Function

        ''' <summary>
        ''' 認証サーバー設定項目を比較する
        ''' </summary>
        ''' <param name="target">比較対象</param>
		Public Function IsSameServerSetting(ByVal target As CAuthSetting) As Boolean
			' Compares six values held on AuthMode and its ServerSetting, calling Equals on the
			' target's side; authentication type and tracking are compared separately by
			' IsSameAuthMode.
			If target.AuthMode.ServerSetting.FunctionLimit.Equals(AuthMode.ServerSetting.FunctionLimit) = False Then Return False
			If target.AuthMode.ServerSetting.ServerReconnectSetting.Equals(AuthMode.ServerSetting.ServerReconnectSetting) = False Then Return False
			If target.AuthMode.ServerSetting.ActiveDirectoryTicket.Equals(AuthMode.ServerSetting.ActiveDirectoryTicket) = False Then Return False
			If target.AuthMode.OverWriteUserInfo.Equals(AuthMode.OverWriteUserInfo) = False Then Return False
			If target.AuthMode.AuthenticationCash.Equals(AuthMode.AuthenticationCash) = False Then Return False
			If target.AuthMode.EnableHomeAddress.Equals(AuthMode.EnableHomeAddress) = False Then Return False
			Return True
		End Function

		''' <summary>
        ''' 設定明細書き込み用
		''' 認証モード{本体,ローカル認証、サーバー,アクセスマネージャサーバー}を比較する
		''' </summary>
		Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean
			' Only the simplified modes are compared, so Device/None and Server/None both give
			' UserAuth and count as the same, and two settings that both resolve to ErrorMode also
			' match.
			If SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
				Return True
			Else
				Return False
			End If
		End Function

        ''' <summary>エラー確認</summary>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as errors; every other EditFlag value does
            ' not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>編集中確認</summary>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited; Registered, the initial value, does not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>エラー確認</summary>
        Public Function IsServerError() As Boolean
            ' Same tests as IsError and IsEdited, applied to ServerEditFlag; neither flag is
            ' derived from the other here.
            Select Case myServerEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>編集中確認</summary>
        Public Function IsServerEdited() As Boolean
            Select Case myServerEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function
	End Class
End Namespace
