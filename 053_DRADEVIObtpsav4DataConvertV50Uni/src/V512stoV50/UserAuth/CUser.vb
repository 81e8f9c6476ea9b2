Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V512stoV50.Common

Namespace V512stoV50.UserAuth
	''' <summary>
	''' 514より追加されたクラスです
	''' </summary>
	Public Class CUser
		''' <summary>
		''' ユーザー情報リスト作成
		''' </summary>
		''' <param name="sourceList">変換元リスト</param>
		''' <returns>変換後リスト</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection) As DataObjectV50.Device.UserAuth.CUserInfoCollection
			'初期化
			Dim list As New DataObjectV50.Device.UserAuth.CUserInfoCollection()
			'パラメータ変換
			For Each source As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
				' ConvertItem returns Nothing for a Nothing source, so the list can hold Nothing
				' entries.
				list.Add(CUser.ConvertItem(source, Nothing))
			Next
			Return list
		End Function
		''' <summary>
		''' ユーザー情報リスト作成
		''' </summary>
		''' <param name="sourceList">変換元リスト</param>
		''' <param name="destList">変換先リスト</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <returns>変換数</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection _
											  , ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection _
											  , ByVal intStartIndex As Integer) As Integer
			Dim intIndex As Integer
			Dim indexList() As Integer = Nothing
			Dim intc0 As Integer
			intc0 = 0
			Dim intc1 As Integer = 0
			With destList
				' Nothing is filled unless intStartIndex is below Count. With 10 slots, a
				' start of 10 or more returns 0.
				If (intStartIndex < .Count) Then
					For intIndex = intStartIndex To .Count - 1
						' Only slots flagged Delete or Empty are reused. They are overwritten in
						' place, so the list keeps its length and order.
						Select Case .Item(intIndex).EditFlag
							Case _
								DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted, _
								DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
								' The array grows by one for each free slot, so indexList ends up
								' holding the free slot indexes in ascending order.
								ReDim Preserve indexList(intc0)
								indexList(intc0) = intIndex
								intc0 += 1
						End Select
					Next
					' With no free slot found, indexList stays Nothing and is never read.
					If (intc0 > 0) Then
						For Each source As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
							' Sources with any other edit flag are skipped and take no slot.
							' Normal, Add or Modify sources past the last free slot are left out.
							Select Case source.EditFlag
								Case _
									DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, _
									DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, _
									DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
									' The existing slot object is passed as dest, so its values
									' are overwritten rather than replaced.
									If intc1 >= intc0 Then Exit For
									CUser.ConvertItem(source, .Item(indexList(intc1)))
									intc1 += 1
							End Select
						Next
					End If
				End If
			End With
			' Returns the number of slots filled, which is 0 when nothing is moved.
			Return intc1
		End Function
		''' <summary>
		''' ユーザー情報リスト作成
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <param name="dest">変換先データ</param>
		''' <returns>変換後データ</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CUserInfo _
										   , ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo) As DataObjectV50.Device.UserAuth.CUserInfo
			If (source Is Nothing) Then
				Return Nothing
			End If
			If (dest Is Nothing) Then
				dest = New DataObjectV50.Device.UserAuth.CUserInfo()
			End If
			'unityより引き継がれたパラメータ
			'ユーザー認証設定情報
			Dim checkSingleAuthData As Boolean
			With dest
				' This replaces any existing setting on dest with a new object. It must run before
				' the card data is copied below, or that copy would be lost.
				.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
				'IDMのみの場合
				If (Not source.UserAuthData Is Nothing) Then
					' dest.UserAuthData must already exist, because it is not created here.
					With .UserAuthData
						' Only the "CardAuth" method is carried over. For any other method,
						' dest.UserAuthData keeps its current values.
						checkSingleAuthData = (source.UserAuthData.DeviceAuthMethod = "CardAuth")
						If (checkSingleAuthData) Then
							'setting
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							'残りのデータは空のままでセットする
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If
				'カウンター情報
				If (Not source.AuthCounter Is Nothing) Then
					' A new counter object and new lists are built, so counters from a reused dest
					' slot are discarded.
					.AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter()
					Dim count As Integer
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						count = 0
						.TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
						For count = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(count), Nothing))
						Next
						.CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
						For count = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(count), Nothing))
						Next
						.PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
						For count = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(count), Nothing))
						Next
						.ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
						For count = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(count), Nothing))
						Next
						.TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
						For count = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(count), Nothing))
						Next
					End With
					'レベル制限情報
					'AuthUserSetting.ReferLicenceと二重管理のようになっているが、簡単のために無理やりここに入れる
					'AuthUserSetting.ReferLicenceのsetterのタイミングでAuthUserSetting.ReferLevelSettingをno3まで広げるため
					'割り当て順番に注意!
					With .AuthUserSetting.ReferLicence.ReferLevelSetting
						' This and the group fill below run only when source.AuthCounter is set.
						' Otherwise the level and groups keep the defaults of the new setting
						' object.
						.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
						.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
					End With
					With .AuthUserSetting.ReferLicence.ReferGroupSetting
						Dim referNo As Integer
						Dim ReferGroup As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
						' Group numbers are added as the strings "1" to "20". No group data is
						' taken from the source.
						For referNo = 1 To 20
							ReferGroup = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
							ReferGroup.ReferGroupNo = referNo.ToString()
							.ReferGroupList.Add(ReferGroup)
						Next
					End With
				End If
				' The edit flag is mapped last, after all data is set.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function
		''' <summary>
		''' ユーザー認証設定情報変換
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <param name="dest">変換先データ</param>
		''' <returns>変換後データ</returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting _
													, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
			' dest is ByRef, so a caller's Nothing variable receives the new object.
			If (dest Is Nothing) Then
				dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting()
			End If
			With dest
				.AuthNo = source.AuthNo
				.UserType = source.UserType
				.Address = source.Address
				.UserName = source.UserName
				.OverWritePassword = source.OverWritePassword
				.Password = source.Password
				.TargetTrackType = source.TargetTrackType
				.TrackID = source.TrackID
				.TrackName = source.TrackName
				.IconID = source.IconID
				' This runs after TrackName is copied. A non-empty name gives "On", and an empty
				' or Nothing name gives "Off".
				If Not String.IsNullOrEmpty(.TrackName) Then
					.SynchronizedTrack = "On"
				Else
					.SynchronizedTrack = "Off"
				End If
				'機能制限情報
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					'In Order Settings
					'Unity Print or BPac Print Isnt Enable->Off
					'Unity Print or BPac Print Is Enable
					'-Unity Color or BPac Color && Unity Print->All
					'-Unity Print && !Unity Color->BK Only
					'-Unity Print && !BPac Color-> Err!
					'-!Unity Print && BPac Print->Err!! 
					'Same in Copy , PrintSend
					'unityの機能制限を優先
					'接続機能制限情報
					If (source.FunctionLimit.IsEnablePrint = True) Then
						' BPac : None   , Unity : ON or BW -> ON
						' BPac : ON     , Unity : ON or BW -> ON
						' BPac : BW Only, Unity : ON or BW -> ON
						.EnablePrint2 = "Off"
						' Colour takes precedence over black. If IsEnablePrint is True,
						' ColorPrint.IsPrint is False and BwPrint.IsPrint is True, the result is
						' "BlackOnly". If both are False, it stays "Off".
						If (source.ColorPrint.IsPrint = True) Then
							.EnablePrint2 = "All"
						ElseIf (source.BwPrint.IsPrint = True) Then
							.EnablePrint2 = "BlackOnly"
						Else
							'Error BPac ON(OR BW) But Unity Print Limit And Color Limit Is OFF
						End If
					Else
						' BPAC   none or ON or BW,Unity OFF -> OFF
						.EnablePrint2 = "Off"
					End If
					If (source.FunctionLimit.IsEnablePrintSend = True) Then
						' BPac : None   , Unity : ON or BW -> ON
						' BPac : ON     , Unity : ON or BW -> ON
						' BPac : BW Only, Unity : ON or BW -> ON
						.EnablePrintSend2 = "Off"
						' The print-send value uses the same colour and black print flags as
						' print.
						If (source.ColorPrint.IsPrint = True) Then
							.EnablePrintSend2 = "All"
						ElseIf (source.BwPrint.IsPrint = True) Then
							.EnablePrintSend2 = "BlackOnly"
						Else
							'Error BPac ON(OR BW) But Unity Print Limit And Color Limit Is OFF
						End If
					Else
						' BPAC   none or ON or BW,Unity OFF -> OFF
						.EnablePrintSend2 = "Off"
					End If
					If (source.FunctionLimit.IsEnableScan = True) Then
						' An enabled scan is never "Off". Without colour send it falls back to
						' "BlackOnly".
						If (source.ColorSend.IsSend = True) Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If
					If (source.FunctionLimit.IsEnableCopy = True) Then
						'BPac BW Color->ON
						'Unity BW Color->BW Color
						.EnableCopy2 = "Off"

						' Copy is governed by the print colour and black flags, not by any
						' copy-specific flag.
						If (source.ColorPrint.IsPrint = True) Then
							.EnableCopy2 = "All"
						ElseIf (source.BwPrint.IsPrint = True) Then
							.EnableCopy2 = "BlackOnly"
						Else
							'Error BPac ON(OR BW) But Unity Print Limit And Color Limit Is OFF
						End If
					Else
						'none or on or bw
						.EnableCopy2 = "Off"
					End If
					If (source.FunctionLimit.IsEnableFaxSend = True) Then
						' Fax follows the same rule as scan: colour send gives "All", and
						' otherwise the result is "BlackOnly".
						If (source.ColorSend.IsSend = True) Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						.EnableFaxSend2 = "Off"
					End If
				End With
 
				'印刷制限情報
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				'ブラック印刷制限情報
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				'カラー印刷制限情報
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				'送信制限
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With
			Return dest
		End Function
		''' <summary>
		''' カウンタ情報の変換
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <param name="dest">変換先データ</param>
		''' <returns>変換後データ</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter _
												  , ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
			If (dest Is Nothing) Then
				dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter()
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		''' <summary>
		''' サイズカウンタ情報の変換
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <param name="dest">変換先データ</param>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter _
												  , ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
			If (dest Is Nothing) Then
				dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter()
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
