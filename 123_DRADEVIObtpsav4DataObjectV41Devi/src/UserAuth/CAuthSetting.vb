' Keeps the saved settings for user authentication and department tracking, plus an edit flag. The
' flag records whether those settings are registered, modified or in error. Two strings decide the
' mode: AuthMode.AuthType and TrackMode.TrackType. Read-only properties turn that pair into the
' detailed EAuthMode or the reduced EAuthModeSimple and ETrackModeSimple. TrackWithAuthentication
' reads and sets the tracking string as "True" or "False" text. Copy and Equals work on the five
' parameter parts and call each part's own Copy and Equals. The two IsSameAuthMode functions
' compare the modes of two settings, at different levels of detail.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace UserAuth

	''' <summary>
	''' UserAuth機能のSetting情報を保持するクラス
	''' </summary>
	''' <remarks></remarks>
	<XmlTypeAttribute(TypeName:="AuthSetting")> _
	Public Class CAuthSetting

#Region "Enum定義"
		''' <summary>
		'''　認証（簡略表示） 1.05
		''' </summary>
		''' <remarks></remarks>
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
		'''　認証の種類
		''' </summary>
		''' <remarks></remarks>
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
			ErrorMode
		End Enum

		Public Enum ETrackModeSimple
			None
			Account
			Password
		End Enum
#End Region

#Region "メンバー変数"
		''' <summary>
		''' Starts as Registered. Equals below does not compare this flag, so it only affects
		''' IsError, IsEdited and what Copy carries over.
		''' </summary>
		Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered

		''' <summary>
		''' Every part is created with the object, so the getters, Copy and Equals can use it
		''' without a null check, unless a setter has stored Nothing.
		''' </summary>
		Private myCommonMode As New Parameter.CCommonMode

		Private myAuthMode As New Parameter.CAuthMode

		Private myTrackMode As New Parameter.CTrackMode

		Private myPublicUserSetting As New Parameter.CAuthUserSetting

		Private myUserAndTrack As New Parameter.CUserAndTrack

#End Region

#Region "プロパティー定義"
		''' <summary>
		''' EditFlag
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property EditFlag() As Common.CEnumDefine.EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal value As Common.CEnumDefine.EEditFlag)
				myEditFlag = value
			End Set
		End Property

		''' <summary>
		''' 共通機能
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CommonMode() As Parameter.CCommonMode
			Get
				Return myCommonMode
			End Get
			Set(ByVal value As Parameter.CCommonMode)
				myCommonMode = value
			End Set
		End Property

		''' <summary>
		''' 認証モード
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AuthMode() As Parameter.CAuthMode
			Get
				Return myAuthMode
			End Get
			Set(ByVal value As Parameter.CAuthMode)
				myAuthMode = value
			End Set
		End Property

		''' <summary>
		''' トラック（部門管理）
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TrackMode() As Parameter.CTrackMode
			Get
				Return myTrackMode
			End Get
			Set(ByVal value As Parameter.CTrackMode)
				myTrackMode = value
			End Set
		End Property

		''' <summary>
		''' 誰でも機能
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PublicUserSetting() As Parameter.CAuthUserSetting
			Get
				Return myPublicUserSetting
			End Get
			Set(ByVal value As Parameter.CAuthUserSetting)
				myPublicUserSetting = value
			End Set
		End Property

		''' <summary>
		''' ユーザおよびアカウントトラック
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property UserAndTrack() As Parameter.CUserAndTrack
			Get
				Return myUserAndTrack
			End Get
			Set(ByVal value As Parameter.CUserAndTrack)
				myUserAndTrack = value
			End Set
		End Property

#End Region

#Region "Function"

		''' <summary>
		''' Clone
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function Copy() As CAuthSetting
            ' Builds a new instance and replaces each of its default parts with a copy from this
            ' one.
            Dim newInfo As New CAuthSetting
            With newInfo
                ' EditFlag is an enum value and is assigned directly; the other parts come from
                ' their own Copy method.
                .EditFlag = EditFlag
                .CommonMode = CommonMode.Copy
                .AuthMode = AuthMode.Copy
                .TrackMode = TrackMode.Copy
                .PublicUserSetting = PublicUserSetting.Copy
                .UserAndTrack = UserAndTrack.Copy
            End With
            Return newInfo
        End Function

		''' <summary>
		''' Equals
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthSetting) As Boolean
            ' Compares the five parts in this order and returns False at the first one that
            ' differs. EditFlag is not compared, so a Modified copy still equals its Registered
            ' source. A Nothing argument throws NullReferenceException when .CommonMode is read.
            With objInfo
                If Not CommonMode.Equals(.CommonMode) Then Return False
                If Not AuthMode.Equals(.AuthMode) Then Return False
                If Not TrackMode.Equals(.TrackMode) Then Return False

                If Not PublicUserSetting.Equals(.PublicUserSetting) Then Return False

                If Not UserAndTrack.Equals(.UserAndTrack) Then Return False
            End With

            Return True
        End Function

#End Region
        
#Region "Use Setting File Function"

		''' <summary>
		''' ジョブでのトラック確認オプションのON,OFF
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public Property TrackWithAuthentication() As String
			Get
				' When AuthType is "None" the result is always "False", even if TrackType holds
				' "OnWithUserAuthentication". The result is Boolean.TrueString or
				' Boolean.FalseString text, not a Boolean.
				If AuthMode.AuthType.Equals("None") Then
					Return Boolean.FalseString
				End If

				If TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
					Return Boolean.TrueString
				End If
				Return Boolean.FalseString
			End Get

			Set(ByVal Value As String)

				' The setter changes nothing when AuthType is "None", or when TrackType is "None"
				' or "Password". Only those other tracking values are switched.
				If AuthMode.AuthType.Equals("None") Then
					Exit Property
				End If

				If TrackMode.TrackType.Equals("None") OrElse TrackMode.TrackType.Equals("Password") Then
					Exit Property
				End If

				' Convert.ToBoolean accepts "True" or "False" in any case, turns Nothing into
				' False and throws FormatException for other text. For example, Server with
				' AccountPassword set to "true" becomes OnWithUserAuthentication. Any value that
				' converts to False becomes AccountPassword.
				If Convert.ToBoolean(Value) Then
					TrackMode.TrackType = "OnWithUserAuthentication"
				Else
					TrackMode.TrackType = "AccountPassword"
				End If

			End Set
		End Property

		<XmlIgnore()> _
		Public ReadOnly Property IsTrackWithAuthentication() As Boolean
			Get
				' CBool on the getter's "True"/"False" text gives the matching Boolean.
				Return CBool(TrackWithAuthentication)
			End Get
		End Property

		<XmlIgnore()> _
		Public ReadOnly Property AuthenticateMode() As EAuthMode
			Get
				' Maps the AuthType/TrackType pair to one EAuthMode. For example, Device with
				' "OnWithUserAuthentication" gives DeviceTrackWith. A pair not listed gives
				' ErrorMode, such as "None" with "OnWithUserAuthentication" or Server with
				' "Password".
				Select Case AuthMode.AuthType
					Case "None"
						Select Case TrackMode.TrackType
							Case "None"
								Return EAuthMode.None
							Case "AccountPassword"
								Return EAuthMode.TrackAccount
							Case "Password"
								Return EAuthMode.TrackPasswordOnly
							Case Else
								Return EAuthMode.ErrorMode
						End Select
					Case "Device"
						Select Case TrackMode.TrackType
							Case "None"
								Return EAuthMode.Device
							Case "AccountPassword"
								Return EAuthMode.DeviceTrack
							Case "OnWithUserAuthentication"
								Return EAuthMode.DeviceTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select
					Case "Server"
						Select Case TrackMode.TrackType
							Case "None"
								Return EAuthMode.Server
							Case "AccountPassword"
								Return EAuthMode.ServerTrack
							Case "OnWithUserAuthentication"
								Return EAuthMode.ServerTrackWith
							Case Else
								Return EAuthMode.ErrorMode
						End Select
					' For MiddleServer the tracking string is not read at all.
					Case "MiddleServer"
						Return EAuthMode.MiddleServer
				End Select
				' This line is reached when AuthType matches none of the four cases.
				Return EAuthMode.ErrorMode
			End Get
		End Property

		''' <summary>
		''' トラックモードをシンプル化して返却する。
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public ReadOnly Property SimpleTrackMode() As ETrackModeSimple
			Get
				' Derives the track mode from SimpleAuthenticateMode rather than from the raw
				' strings. MiddleServer matches no case here, so the getter returns the enum's
				' default, ETrackModeSimple.None.
				Select Case SimpleAuthenticateMode()
					Case EAuthModeSimple.None, EAuthModeSimple.ErrorMode, EAuthModeSimple.UserAuth
						Return ETrackModeSimple.None
					Case EAuthModeSimple.TrackAccount, EAuthModeSimple.UserAuthAndTrack
						Return ETrackModeSimple.Account
					Case EAuthModeSimple.TrackPasswordOnly
						Return ETrackModeSimple.Password
				End Select
			End Get
		End Property

		''' <summary>
		''' 認証モードをシンプル化して返却する。
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public ReadOnly Property SimpleAuthenticateMode() As EAuthModeSimple
			Get
				' Uses the same pairs as AuthenticateMode but merges Device and Server. Either one
				' with "None" gives UserAuth. Either one with AccountPassword or
				' OnWithUserAuthentication gives UserAuthAndTrack.
				Select Case AuthMode.AuthType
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
					Case "Device"
						Select Case TrackMode.TrackType
							Case "None"
								Return EAuthModeSimple.UserAuth
							Case "AccountPassword"
								Return EAuthModeSimple.UserAuthAndTrack
							Case "OnWithUserAuthentication"
								Return EAuthModeSimple.UserAuthAndTrack
							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select
					Case "Server"
						Select Case TrackMode.TrackType
							Case "None"
								Return EAuthModeSimple.UserAuth
							Case "AccountPassword"
								Return EAuthModeSimple.UserAuthAndTrack
							Case "OnWithUserAuthentication"
								Return EAuthModeSimple.UserAuthAndTrack
							Case Else
								Return EAuthModeSimple.ErrorMode
						End Select
					Case "MiddleServer"
						Return EAuthModeSimple.MiddleServer
				End Select
				Return EAuthModeSimple.ErrorMode
			End Get
		End Property

        Public Function IsSameAuthMode(ByVal target As CAuthSetting) As Boolean


            ' If both strings are identical, the modes count as the same, whatever values they
            ' hold.
            If AuthMode.AuthType.Equals(target.AuthMode.AuthType) AndAlso TrackMode.TrackType.Equals(target.TrackMode.TrackType) Then
                Return True
            End If

            ' The loose match also treats two settings as the same in one more case. This object
            ' must have an AuthType other than None and MiddleServer, and a track type of
            ' AccountPassword or OnWithUserAuthentication. The target must have an AuthType other
            ' than None and one of those two track types. For example, Device/AccountPassword
            ' matches Server/OnWithUserAuthentication.
            If Not AuthMode.AuthType.Equals("None") And Not AuthMode.AuthType.Equals("MiddleServer") Then
                '認証モードがServer,Deviceの場合
                If TrackMode.TrackType.Equals("AccountPassword") OrElse TrackMode.TrackType.Equals("OnWithUserAuthentication") Then
                    'トラックモードがAccount+PasswordOrUserAuthの場合

                    If Not (target.AuthMode.AuthType.Equals("None")) Then
                        If (target.TrackMode.TrackType.Equals("AccountPassword") OrElse target.TrackMode.TrackType.Equals("OnWithUserAuthentication")) Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        End Function

        Public Function IsSameAuthModeForDetailWrite(ByVal target As CAuthSetting) As Boolean

            ' Compares the reduced modes, so Device/None and Server/None both give UserAuth and
            ' count as the same. Device/None and Device/AccountPassword do not.
            If SimpleAuthenticateMode = target.SimpleAuthenticateMode Then
                Return True
            End If

            Return False
        End Function
		''' <summary>
		''' IsError
		''' </summary>
		''' <returns>Return value.</returns>
		''' <remarks></remarks>
		Public Function IsError() As Boolean
			' Both error flags count. Registered, Modified and any other flag give False.
			Select Case myEditFlag
				Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' 編集されていたらTrue
		''' 　ID登録バックアップ時の編集されているデータのみのバックアップを可能とするために必要
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsEdited() As Boolean
			' Only the Modified flag counts as edited. Error flags return False even after an
			' edit.
			Select Case myEditFlag
				Case Common.CEnumDefine.EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select

		End Function
#End Region

	End Class

End Namespace
