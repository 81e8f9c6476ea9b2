' Device-wide helpers that pass work on to the per-type utility classes. SettingDefaultCollection
' fills defaults for program keys, tracks, users and admin settings. AllValidator validates tracks
' and then users against the authentication setting, the security setting and the device's current
' collections. CheckDefaultData compares three stored address entries with newly constructed
' objects and shows a message box whenever they differ.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth


Namespace Utility
	Public Class CCommon

		''' <summary>
		''' 初期化情報の作成を行います。
		''' </summary>
		''' <param name="objDeviceData"></param>
		''' <remarks></remarks>
		''' <history>
		''' 	2010/11/09　新規作成
		''' </history>
		Public Shared Sub SettingDefaultCollection(ByRef objDeviceData As CDeviceData)

			' Each call receives one part of objDeviceData and fills its defaults, in this order:
			' program keys, tracks, users, admin settings.
			With objDeviceData
				Call CProgramKey.SettingDefaultCollection(.Address.ProgramKeyCollection)
				Call CTrack.SettingDefaultCollection(.Authentication.TrackCollection)
				Call CUser.SettingDefaultCollection(.Authentication.UserCollection)
				Call CAdmin.SettingDefaultCollection(.DeviceAdminSetting)
			End With

		End Sub


		''' <summary>
		''' バリデートを行います。
		''' </summary>
		''' <param name="objDeviceData">ユーザデータ</param>
		''' <param name="objDeviceInfo">デバイス資源情報</param>
		''' <remarks></remarks>
		''' <history>
		''' 	2010/11/09　新規作成
		''' </history>
		Public Shared Sub AllValidator(ByRef objDeviceData As CDeviceData, ByVal objDeviceInfo As CDevice)

			'認証トラックのvalidate
			With objDeviceData
				' Tracks are validated before users. Each pass takes the edited collection plus
				' the matching collection from objDeviceInfo.DeviceDataB02. The user pass also
				' receives the edited tracks, whether the track setting is visible for this
				' device, and the authentication device setting.
				Call CTrack.AllValidator(.Authentication.AuthSetting _
					, .DeviceAdminSetting.PermanentSetting.Security _
					, .Authentication.TrackCollection _
					, objDeviceInfo.DeviceDataB02.Authentication.TrackCollection)

				'認証ユーザーのvalidate
				Call CUser.AllValidator(.Authentication.AuthSetting _
					, .DeviceAdminSetting.PermanentSetting.Security _
					, .Authentication.TrackCollection _
					, CUser.IsVisibleTrackSetting(objDeviceInfo) _
					, .Authentication.UserCollection _
					, objDeviceInfo.DeviceDataB02.Authentication.UserCollection _
					, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
			End With

		End Sub
		''' <summary>
		''' 不定期で初期値生成処理を行う場合の確認処理
		''' </summary>
		''' <history>
		''' 	2011/11/29　Log58■■対応 新規
		''' </history>
		Public Shared Sub CheckDefaultData(ByVal objDeviceData As CDeviceData)
			Dim intKeyNumber As Integer
			Dim objAbbrGetORG As New Address.CAbbr

			With objDeviceData.Address.AbbrCollection
				intKeyNumber = 1999
				' Only the key number and edit flag are copied onto a new CAbbr, so Equals checks
				' whether the stored entry at key 1999 otherwise matches a newly constructed
				' object. A mismatch shows a message box.
				objAbbrGetORG.AbbrNo = .Item(intKeyNumber).AbbrNo
				objAbbrGetORG.EditFlag = .Item(intKeyNumber).EditFlag

				If (False = objAbbrGetORG.Equals(.Item(intKeyNumber))) Then
					MsgBox("CAbbrのNewメソッドで違います")
				End If

				' After SetDefault(False) the same object is compared again, so the constructor's
				' state and SetDefault's state are each checked against the stored entry.
				Call objAbbrGetORG.SetDefault(False)
				If (False = objAbbrGetORG.Equals(.Item(intKeyNumber))) Then
					MsgBox("CAbbrのSetDefaultメソッドで違います")
				End If
			End With

			Dim objGroupAbbrGetORG As New Address.CGroupAbbr

			With objDeviceData.Address.GroupAbbrCollection
				' The same two checks run for group abbreviation 99 here and for program key 99
				' below.
				intKeyNumber = 99
				objGroupAbbrGetORG.GroupAbbrNo = .Item(intKeyNumber).GroupAbbrNo
				objGroupAbbrGetORG.EditFlag = .Item(intKeyNumber).EditFlag
				If (False = objGroupAbbrGetORG.Equals(.Item(intKeyNumber))) Then
					MsgBox("CGroupAbbrのNewメソッドで違います")
				End If

				Call objGroupAbbrGetORG.SetDefault(False)
				If (False = objGroupAbbrGetORG.Equals(.Item(intKeyNumber))) Then
					MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
				End If
			End With

			Dim objProgramKeyGetORG As New Address.CProgramKey

			With objDeviceData.Address.ProgramKeyCollection
				intKeyNumber = 99
				objProgramKeyGetORG.KeyNo = .Item(intKeyNumber).KeyNo
				objProgramKeyGetORG.EditFlag = .Item(intKeyNumber).EditFlag

				If (False = objProgramKeyGetORG.Equals(.Item(intKeyNumber))) Then
					MsgBox("CProgramKeyのNewメソッドで違います")
				End If

				Call objProgramKeyGetORG.SetDefault(False)
				If (False = objProgramKeyGetORG.Equals(.Item(intKeyNumber))) Then
					MsgBox("CProgramKeyのSetDefaultメソッドで違います")
				End If
			End With
		End Sub

	End Class
End Namespace
