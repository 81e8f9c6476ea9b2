' Reads abbreviation entries and user authentication track entries from an older device through
' the device import controller, and merges them into the given V4 device object. Each public load
' method fills the controller's Request, calls Execute, and then maps Result.Status to a message
' key. The Request holds the common settings from setCommonSetting, the row limits, the import
' item and that item's options. Both load methods rely on the parent form and parameter info
' captured by the constructor. An empty return string means success, while
' "Message_FailedDataLoad" or "Message_CancelDataLoad" report a failure or a cancellation.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace GUI.Main.Controls
	''' <summary>
	''' デバイスアクセスクラス
	''' </summary>
	Public Class CDeviceAccess

        ''' <summary>
        ''' デバイスアクセスクラスのコンストラクタ
        ''' </summary>
        ''' <param name="_ParentForm">親フォーム</param>
        ''' <param name="_ParameterInfo">パラメータ情報クラス</param>
        Public Sub New(ByVal _ParentForm As Windows.Forms.Form, ByVal _ParameterInfo As CParameterInfo)
            ' Both values are kept for setCommonSetting, which copies them into every import
            ' request, and neither is checked for Nothing here.
            Me.myParentForm = _ParentForm
            Me.myParameterInfo = _ParameterInfo
        End Sub

        ''' <summary>
        ''' ライブラリ用共通設定
        ''' </summary>
        ''' <param name="objCommonSetting">ライブラリ共通設定クラス</param>
        ''' <param name="blnZenkaku">半角禁止フラグ</param>
        Private Sub setCommonSetting(ByVal objCommonSetting As psa.v2.Library.DeviceImportLib.Data.Info.Parameter.CCommonSetting, ByVal blnZenkaku As Boolean)
            With objCommonSetting
                .ParentForm = Me.myParentForm
                .MessageBoxTitle = Me.myParameterInfo.MessageBoxTitle
                ' The fixed help file name is joined to HelpFolderPath with a backslash separator.
                .HelpPath = Me.myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
                ' Callers pass True only when the device's MarketArea string equals "Japan".
                .IsJapan = blnZenkaku
            End With
        End Sub

#Region "略称情報読み込み"
        ''' <summary>
		''' 旧機からの略称情報読み込み
		''' </summary>
		''' <param name="intListStartRowCount">一度に表示するデータ数</param>
		''' <param name="intListSelectRowCount">一度に選択できるデータ数</param>
		''' <param name="objDeviceInfo">デバイス情報</param>
		''' <param name="intSelectRow">選択中の行</param>
		Public Function LoadAbbrFromOldDevice(ByVal intListStartRowCount As Integer, ByVal intListSelectRowCount As Integer, ByRef objDeviceInfo As psa.v4.DataObjectV40.CDevice, ByVal intSelectRow As Integer) As String

			'ローカル変数の宣言
			Dim intProcessStartIndex As Integer
			Dim intCount As Integer

			'機器読込クラスをインスタンス化
			Dim objLoad As New psa.v2.Library.DeviceImportLib.CDeviceImportController
			' This stays empty on success, and it is also returned empty if Result.Status matches
			' none of the three handled cases.
			Dim strErrorNo As String
			strErrorNo = ""

			'インスタンス化
			With objLoad

				'Request設定開始
				With objLoad.Request
					'共通設定
					Me.setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

					With .ImportLimitSetting
						' No row limit is set for abbreviations, so only the start and selection
						' row counts below shape the import list.
						.Limit = psa.v2.Library.DeviceImportLib.Constant.Fixed.ELimit.LIMIT_NO
						.ListStartRowCount = intListStartRowCount		'開始行
						.ListSelectRowCount = intListSelectRowCount	'同時表示行数
					End With

					'読込み対象の設定
					.ImportItem = psa.v2.Library.DeviceImportLib.Constant.Fixed.EImportItem.ABBR
					With .AbbrRequestItems.SendModeOptions
						'デバイスプロパティから取得する情報
						.Email = Me.myParameterInfo.IsSupportEmail(objDeviceInfo)
						.IFax = Me.myParameterInfo.IsSupportIfax(objDeviceInfo)
						.Fax = Me.myParameterInfo.IsSupportFax(objDeviceInfo, "")
						' The second FAX line is queried only when FAX itself is supported, so
						' FAX2Support is never True while Fax is False.
						If .Fax Then
							.FAX2Support = Me.myParameterInfo.IsSupportFax2nd(objDeviceInfo, "")
						Else
							.FAX2Support = False
						End If
						.FTP = Me.myParameterInfo.IsSupportFtp(objDeviceInfo, "")
						.SMB = Me.myParameterInfo.IsSupportSmb(objDeviceInfo, "")
						' Scanner is always requested as off for this import.
						.Scanner = False

						' Unlike the common setting, which compares the MarketArea string, this
						' flag comes from WhatIsMyMarketArea().
						If objDeviceInfo.WhatIsMyMarketArea() = CEnumDefine.MarketAreaType.Japan Then
							'日本
							.IsJapan = True
						Else
							'日本以外
							.IsJapan = False
						End If

					End With

					' AutoChange is always requested as off.
					.AbbrRequestItems.AutoChange = False

				End With

				'デバイスからの機器情報の読込み
				.Execute()

				'Resultの判定
				Select Case .Result.Status

					Case psa.v2.Library.DeviceImportLib.Constant.Fixed.EStatus.OK	'正常終了

						'略称の結合処理
						Select Case .Result.LimitListSelect
							' START_ROW merges from index 0 and SELECT_ROW starts at the caller's
							' row, so intSelectRow = 5 merges from index 5; any other value leaves
							' the index at its default of 0.
							Case psa.v2.Library.DeviceImportLib.Constant.Fixed.ELimitListSelect.START_ROW
								intProcessStartIndex = 0
							Case psa.v2.Library.DeviceImportLib.Constant.Fixed.ELimitListSelect.SELECT_ROW
								intProcessStartIndex = intSelectRow
						End Select
						' The device's own AbbrCollection is passed as the target, and the
						' returned count decides the outcome, so a count of zero is reported as a
						' load failure even when Status was OK.
						intCount = Utility.CAbbr.AddressAbbr(.Result.DataObject.DeviceData.Address.AbbrCollection, objDeviceInfo.DeviceData.Address.AbbrCollection, intProcessStartIndex)

						If 0 < intCount Then
							strErrorNo = String.Empty
						Else
							'データの読み込みに失敗しました。[%1]
							strErrorNo = "Message_FailedDataLoad"
						End If

					Case psa.v2.Library.DeviceImportLib.Constant.Fixed.EStatus.NONE	'異常終了

						'データの読み込みに失敗しました。[%1]
						strErrorNo = "Message_FailedDataLoad"

					Case psa.v2.Library.DeviceImportLib.Constant.Fixed.EStatus.CANCEL	'キャンセル 

						'データの読み込みがキャンセルされました。[%1]
						strErrorNo = "Message_CancelDataLoad"

				End Select

			End With

			' The result is an empty string on success, or else a message key for the caller.
			Return strErrorNo

		End Function
#End Region

#Region "ユーザ認証情報読み込み"
        ''' <summary>
		''' ユーザ認証情報の読み込み処理
		''' </summary>
		''' <param name="objDeviceInfo">デバイス情報</param>
		''' <returns>string</returns>
		''' <remarks>なし</remarks>
		Public Function LoadTrackFromOldDevice(ByRef objDeviceInfo As psa.v4.DataObjectV40.CDevice) As String

			'ローカル変数宣言
			Dim intCount As Integer
			Dim objDevice As psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
			Dim objTrackCollection As psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection

			'機器読込クラス
			Dim objLoad As New psa.v2.Library.DeviceImportLib.CDeviceImportController
			Dim strErrorNo As String
			strErrorNo = ""

			'インスタンス化
			With objLoad

				'Request設定開始
				With .Request

					'共通設定
                    Me.setCommonSetting(.CommonSetting, objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan")

					With .ImportLimitSetting
						' LIMIT_YES makes the LimitMaxRowCount below bound how many tracks may be
						' imported.
						.Limit = psa.v2.Library.DeviceImportLib.Constant.Fixed.ELimit.LIMIT_YES
						.LimitMaxRowCount = Utility.CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)		'最大登録件数-現在の登録件数
					End With

					'読込み対象の設定
					.ImportItem = psa.v2.Library.DeviceImportLib.Constant.Fixed.EImportItem.TRACK

					' KeyList tells the import which track names are already registered on the
					' device.
					With .TrackRequestItems
						'デバイスプロパティから取得する情報
						.TrackTypePassword = Me.myParameterInfo.IsTrackTypePassword(objDeviceInfo)

						'現在のユーザ情報から優先ユーザ情報を除いたものを現在登録されている
						'ユーザーオブジェクトとして渡す
						For Each objDevice In objDeviceInfo.DeviceData.Authentication.TrackCollection
                            ' VB's = treats a Nothing name like "", so unnamed tracks are skipped
                            ' along with deleted ones.
                            If Not objDevice.TrackSetting.TrackName = "" And Not objDevice.IsDeleted Then
                                .KeyList.Add(objDevice.TrackSetting.TrackName)
                            End If
						Next
					End With

				End With
				'デバイスからの機器情報の読込み
				.Execute()

				'Resultの判定
				Select Case .Result.Status

					' The imported V20 tracks are converted to V4 and merged with AuthTrack, and
					' then the whole device collection is validated against the auth and security
					' settings; validation runs whether or not anything was merged.
					Case psa.v2.Library.DeviceImportLib.Constant.Fixed.EStatus.OK	'正常終了

						'IDPWユーザオブジェクト->V4ユーザーオブジェクト
						objTrackCollection = psa.v4.DataConvertV40.UnityToUnity.V20toV40.UserAuth.CTrack.CreateCollection(.Result.DataObject.DeviceData.Authentication.TrackCollection)
						'クロス部分の書き換え処理
						intCount = Utility.CTrack.AuthTrack(objTrackCollection, objDeviceInfo.DeviceData.Authentication.TrackCollection, True)

						'バリデート処理の呼び出し
						Utility.CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, _
								objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
								objDeviceInfo.DeviceData.Authentication.TrackCollection)

						' This is equivalent to intCount > 0, so a count of 0 yields
						' Message_FailedDataLoad even though validation has already run.
						If Not 0 >= intCount Then
							strErrorNo = String.Empty
						Else
							'データの読み込みに失敗しました。[%1]
							strErrorNo = "Message_FailedDataLoad"
						End If

					Case psa.v2.Library.DeviceImportLib.Constant.Fixed.EStatus.NONE	'異常終了

						'データの読み込みに失敗しました。[%1]
						strErrorNo = "Message_FailedDataLoad"

					Case psa.v2.Library.DeviceImportLib.Constant.Fixed.EStatus.CANCEL	'キャンセル 

						'データの読み込みがキャンセルされました。[%1]
						strErrorNo = "Message_CancelDataLoad"

				End Select

			End With

			' The contract is the same as LoadAbbrFromOldDevice: an empty string means success,
			' and otherwise a message key is returned.
			Return strErrorNo

		End Function

#End Region

#Region "メンバ変数"
		''' <summary>親フォーム</summary>
		Private myParentForm As Windows.Forms.Form

		''' <summary>設定情報</summary>
		Private myParameterInfo As CParameterInfo
#End Region

    End Class
End Namespace
