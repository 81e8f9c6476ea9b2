' Converts user-authentication records from the 5.5 data objects into the 4.2.1 data objects.
' CreateCollection builds a new 4.2.1 list by passing each 5.5 user through ConvertItem.
' MoveCollection instead writes converted users over existing 4.2.1 rows that are flagged for
' moving. ConvertItem fills one 4.2.1 user, handing the settings to ConvertAuthUserSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter. Each converter fills a given
' target, or creates one when given Nothing, and returns it.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV421.Common.CCommon

Namespace V55toV421.UserAuth
''' <summary>
''' Holds only shared functions and no fields, so callers need no instance and no state is kept
''' between calls.
''' </summary>
Public Class CUser

#Region "メンバー"
    ''' <summary>
    ''' DataObject5.5 データコレクション
    ''' </summary>
    ''' <remarks></remarks>
	Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, _
											ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection
		Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection
		For Each sourceListItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo In sourceList
			' Order and count match sourceList. A Nothing entry in sourceList becomes a Nothing
			' entry here, because ConvertItem returns Nothing for it.
			destList.Add(ConvertItem(sourceListItem, Nothing, oAppOption))
		Next
		Return destList
	End Function


    ''' <summary>
    ''' 行のオーダー変更（5.5->4.2.1/ユーザー認証専用）
    ''' </summary>
    ''' <param name="sourceList">変更前データコレクション</param>
    ''' <param name="destList">変更後データコレクション</param>
    ''' <param name="intStartIndex">開始行位置</param>
    ''' <returns>変更対象行数</returns>
    ''' <remarks></remarks>
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, _
										  ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection, _
										  ByVal intStartIndex As Integer, _
										  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

		' Works in two passes. The first records the indexes of rows flagged Modified or
		' Registered, from intStartIndex to the end of destList. The second walks sourceList and
		' converts each Appended, Modified or OnErrorDuplicate entry into the next recorded row,
		' in order. Example: start 2 and destList flags at indexes 2 to 4 of Registered, other,
		' Modified give targets 2 and 4. The first two qualifying source entries fill them, a
		' third is ignored, and 2 is returned.
		Dim intPosition As Integer
		' Grows by one slot per target row through ReDim Preserve. It stays Nothing when no row
		' qualifies, which is why the second pass is guarded by intTargetCount.
		Dim intTargetRow() As Integer = Nothing
		Dim intTargetCount As Integer = 0
		' Counts the rows actually overwritten; it is both the return value and the next index
		' into intTargetRow.
		Dim intCount As Integer = 0

		' 移動可能ボタン押下時に使用
		If (intStartIndex <= (destList.Count - 1)) = True Then

			' Position from intStartIndex to last
			For intPosition = intStartIndex To (destList.Count - 1)
				' Row flags are tested against the 4.2.1 enum here, while source entries below are
				' tested against the separate 5.5 enum, so each side is judged by its own flag
				' set.
				Select Case destList(intPosition).EditFlag
					Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, _
						 DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
						' 移動対象行の場合
						' 移動元行リストを現在の行数＋１作成
						ReDim Preserve intTargetRow(intTargetCount)
						' 移動対象として連番を格納
						intTargetRow(intTargetCount) = intPosition
						' 移動対象行としてカウントアップ
						intTargetCount += 1
					Case Else
						' Nothing
				End Select
			Next

			' If Target Row is exist Then...
			If intTargetCount > 0 Then
				For Each sourceListItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo In sourceList
					Select Case sourceListItem.EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
							 DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
							 DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
							' Stops once every recorded row has been filled, so intTargetRow is
							' never read past its last slot.
							If intCount >= intTargetCount Then Exit For
							' The existing row object is passed as dest and filled in place, so
							' the returned reference is not needed. destList itself is never
							' reassigned, although it is passed ByRef.
							ConvertItem(sourceListItem, destList(intTargetRow(intCount)), oAppOption)
							intCount += 1
						Case Else
							Continue For
					End Select
				Next
			End If
		End If

		' Zero when intStartIndex is past the last row, when no row qualifies, or when sourceList
		' has no qualifying entry.
		Return intCount
	End Function


#Region "アイテム操作"
	''' <summary>
	''' 単一項目（5.5->4.2.1/ユーザー認証専用）
	''' </summary>
	''' <param name="source">変換元</param>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo, _
									   ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo, _
									   ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo
		' A Nothing source returns Nothing and leaves a supplied dest untouched.
		If source Is Nothing Then Return Nothing

		' When MoveCollection passes an existing row, that object is filled in place; otherwise a
		' new one is built.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo
		End If

		Dim intCount As Integer
		Dim intGroupNo As Integer

		' AuthUserSetting is always replaced by a newly built object, because
		' ConvertAuthUserSetting is given Nothing. Any settings held by a reused dest are
		' therefore dropped.
		With dest
			'-------------------------------------------
			'AuthUserSettingの設定
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

			' UserAuthDataの設定
			'-------------------------------------------
			If Not source.UserAuthData Is Nothing Then
				With .UserAuthData
					' Card data is copied only when the method is exactly "CardAuth"; for any
					' other method the dest UserAuthData keeps what it had. CardAuthData is
					' written into the AuthUserSetting assigned above, so this block must stay
					' after that assignment or the copy would be overwritten.
					If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
						.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						.AuthNo = source.UserAuthData.AuthNo
						.AuthDataSize = source.UserAuthData.AuthDataSize
						.AuthData = source.UserAuthData.AuthData
						.CardType = source.UserAuthData.CardType

						'AuthUserSettingに反映
						dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
					End If
				End With
			End If


            ' AuthCounterの設定
            '-------------------------------------------
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces any existing one. Each of the five lists is
                ' rebuilt entry by entry with new counter objects, so no source entry is shared
                ' with dest.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthCounter()
                'AuthCounterのコレクションの設定
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    intCount = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                    Next

                End With
            End If

            ' ユーザー認証ログイン後の参照権限設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' json(4.0/5.0以降)
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ' 参照グループ設定(4.0)
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' 4.0(json/xml)
                '-------------------------------------------------------
                Dim tmpReferGroup As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Appends twenty groups numbered "1" to "20" that carry only their number. No
                ' group data is read from source; they are added to whatever ReferGroupList the
                ' new AuthUserSetting already holds.
                For intGroupNo = 1 To 20
                    tmpReferGroup = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    tmpReferGroup.ReferGroupNo = intGroupNo.ToString
                    .ReferGroupList.Add(tmpReferGroup)
                Next

            End With

			'5.0での追加
			.EditFlag = GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With

		Return dest

	End Function

	''' <summary>
	''' AuthUserSetting
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <param name="oAppOption"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
												  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
												  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
		' dest is ByRef, so a target created here reaches the caller through the argument as well
		' as the return value. source is read without a Nothing check, nor are its TotalPrint,
		' BwPrint, ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit members.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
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

			' 限度枚数
			'=========================================================================
			'  TotalPrintの設定
			'-------------------------------------------------------------------------
			With .TotalPrint
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			' BW印刷枚数設定
			'-------------------------------------------------------------------------
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With

			' Color印刷枚数設定
			'-------------------------------------------------------------------------
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With

			' カラー送信枚数設定
			'-------------------------------------------------------------------------
			With .ColorSend
                .IsSend = source.ColorSend.IsSend
			End With

			' 機能制限設定
			'-------------------------------------------------------------------------
			With .FunctionLimit

                ' 自動変換に差し替え
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
				.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
				.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
				.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

				' The five flags below are set again from the string fields, so the direct copies
				' of those five above do not survive. "Off" gives False and any other value gives
				' True. Example: EnableCopy2 = "On" with IsEnableCopy False still yields
				' IsEnableCopy True.
				With source.FunctionLimit

                    ' 値変換処理
					If .EnablePrint2 = "Off" Then

						dest.FunctionLimit.IsEnablePrint = False
					Else
                        dest.FunctionLimit.IsEnablePrint = True

                    End If

					If .EnablePrintSend2 = "Off" Then
						dest.FunctionLimit.IsEnablePrintSend = False
					Else
						dest.FunctionLimit.IsEnablePrintSend = True
					End If

					If .EnableCopy2 = "Off" Then
						dest.FunctionLimit.IsEnableCopy = False
					Else
						dest.FunctionLimit.IsEnableCopy = True
					End If

					If .EnableScan2 = "Off" Then
						dest.FunctionLimit.IsEnableScan = False
					Else
						dest.FunctionLimit.IsEnableScan = True
					End If

					If .EnableFaxSend2 = "Off" Then
						dest.FunctionLimit.IsEnableFaxSend = False
					Else
						dest.FunctionLimit.IsEnableFaxSend = True
					End If

                    ' 固定値で上書き
                    dest.ColorSend.IsSend = True
                    ' Together with ColorSend.IsSend above, these force sending and both kinds of
                    ' printing on, overriding the values copied from source earlier. They must
                    ' stay after those copies to take effect.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

				End With

            End With

            ' BoxNumberLimit
            With .BoxNumberLimit
                ' Both forms of the box limit, IsLimitOn with Limit and LimitOn with LimitValue,
                ' are copied unchanged.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

		End With

		Return dest
	End Function

	''' <summary>
	''' 項目数（使用回数制限）
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
        ' Copies CounterType and Count onto the given target or a new one. ConvertItem always
        ' passes Nothing, so each call from there yields a new object.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 項目数（使用枚数制限）
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
        ' Same pattern as ConvertTypeCounter, copying SizeCode and Count.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

#End Region

End Class
End Namespace
