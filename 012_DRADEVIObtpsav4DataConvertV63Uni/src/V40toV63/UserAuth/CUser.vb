' Converts V40 user records, with their account settings, card data and usage counters, into V63
' user records. CreateCollection builds a new list, while MoveCollection overwrites chosen
' existing destination records. Both call ConvertItem, which uses ConvertAuthUserSetting for
' account settings and ConvertTypeCounter and ConvertSizeCounter for counters. The application
' option object passed throughout decides whether an enabled V40 function becomes "All" or
' "BlackOnly" in V63.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace V40toV63.UserAuth
    Public Class CUser

	#Region "CUserInfoCollectionを生成"

	Public Shared Function CreateCollection( _
		  ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
		  ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection

		' Every source record is converted into a fresh V63 record, so the new list shares no
		' records with any existing collection.
		Dim destList As New CUserInfoCollection

		For Each source As DataObjectV40.Device.UserAuth.CUserInfo In sourceList

			destList.Add( _
			  ConvertItem(source, Nothing, oAppOption))
		Next
		Return destList

	End Function

	#End Region

	#Region "一括変換"

	Public Shared Function MoveCollection( _
		  ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
		  ByRef destList As CUserInfoCollection, _
		  ByVal intStartIndex As Integer, _
		  ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
	  
		Dim intDestList As Integer = 0
		Dim intCount As Integer = 0
		' oDestCollection holds the destination indices of the targets. It stays Nothing when none
		' is found, and the intCount check below keeps it from being read in that case.
		Dim oDestCollection As Integer() = Nothing
		Dim intSource As Integer = 0
				
		With destList 
		   If intStartIndex <= .Count - 1 Then 
		   
			  For intDestList = intStartIndex To .Count - 1 
			  
				 ' Targets are destination records from intStartIndex onward that are flagged
				 ' Appended or Modified. They are kept in ascending order, and one array slot is
				 ' added per hit.
				 Select Case .Item(intDestList).EditFlag 
					Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, _
					     DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
					   ReDim Preserve oDestCollection(intCount)
					   oDestCollection(intCount) = intDestList							
					   intCount += 1
				End Select
			  Next 
			   
			  If intCount > 0
				 For Each oSource As DataObjectV40.Device.UserAuth.CUserInfo In sourceList 
				
					' Source items flagged None, Update or Add each take the next collected target
					' in order. Items with any other flag are skipped and use up no target. For
					' example, if the targets are indices 3 and 5 and the sources are flagged None
					' and Add, they go into items 3 and 5 and the function returns 2. Items beyond
					' the collected targets are not converted.
					If intSource >= intCount Then Exit For
					Select Case oSource.EditFlag 
					   Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
						   ' The existing destination object is passed in, so ConvertItem writes
						   ' into the record held by destList.
						   ConvertItem(oSource, .Item(oDestCollection(intSource)), oAppOption)
						   intSource += 1
					   Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
						   ConvertItem(oSource, .Item(oDestCollection(intSource)), oAppOption)
						   intSource += 1
					   Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
						   ConvertItem(oSource, .Item(oDestCollection(intSource)), oAppOption)						   
						   intSource += 1
					End Select 
				 Next 
			  End If 
		   End If 
		End With 

		' The result is the number of records overwritten; it is 0 when there was no target or no
		' qualifying source.
		Return intSource

	End Function

	#End Region

	#Region "個別変換"

	Public Shared Function ConvertItem( _
		  ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, _
		  ByVal dest As CUserInfo, _
		  ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

		Dim intIndex As Integer
		Dim intRow As Integer
		Dim oReferLicenceGroup As CUserReferLicenceGroup

		If source Is Nothing Then
			Return Nothing
		End If

		If dest Is Nothing Then
			dest = New CUserInfo
		End If
		With dest

			'***認証ユーザー設定***
			If Not source.AuthUserSetting Is Nothing Then
				' Account settings are rebuilt as a new object, which replaces whatever dest held.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
			End If

			'***ユーザー認証データ***
			If Not source.UserAuthData Is Nothing Then
              With .UserAuthData
                ' For biometric authentication, none of the authentication data or card data is
                ' carried over, and the destination keeps its existing values.
                If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth"
				    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
  				    .AuthNo = source.UserAuthData.AuthNo
				    .AuthDataSize = source.UserAuthData.AuthDataSize
				    .AuthData = source.UserAuthData.AuthData
                    .CardType = source.UserAuthData.CardType
                    ' This line writes into dest.AuthUserSetting and reads source.AuthUserSetting,
                    ' so both must be set whenever non-biometric auth data is present.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                End If
			  End With
			End If

			'***認証カウンター***
			If Not source.AuthCounter Is Nothing Then
				' The counter and its five lists are rebuilt from scratch, so converting into the
				' same record twice does not pile up entries.
				.AuthCounter = New CAuthCounter
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					intIndex = 0
					.TotalCounterList = New CTypeCounterCollection
					For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add( _
						  ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
					Next

					.CopyCounterList = New CTypeCounterCollection
					For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add( _
						  ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
					Next

					.PrintCounterList = New CTypeCounterCollection
					For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add( _
						  ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
					Next

					.ScanFaxCounterList = New CTypeCounterCollection
					For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add( _
						  ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
					Next

					.TotalSizeCounterList = New CSizeCounterCollection
					For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add( _
						  ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
					Next

				End With
			End If

			'他機能連携設定(閲覧)
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
			    ' The view level is read from source.AuthUserSetting with no Nothing check, so
			    ' each source record must carry account settings.
			    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
			    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			With .AuthUserSetting.ReferLicence.ReferGroupSetting

				' Twenty group entries, numbered "1" to "20" as strings, are appended to the group
				' list. No source data is read here, and entries already in the list are not
				' removed.
				For intRow = 1 To 20 Step 1
					oReferLicenceGroup = New CUserReferLicenceGroup
					oReferLicenceGroup.ReferGroupNo = intRow.ToString
					.ReferGroupList.Add(oReferLicenceGroup)
				Next

			End With 'End With ReferGroupSetting

			' The edit flag is translated to the V63 enumeration by the shared mapping, not copied
			' directly.
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With

		Return dest

	End Function

	Public Shared Function ConvertAuthUserSetting( _
		  ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
		  ByRef dest As CAuthUserSetting, _
		  ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting

		If dest Is Nothing Then
			dest = New CAuthUserSetting
		End If
		With dest
			.AuthNo = source.AuthNo
			.UserType = source.UserType
			.Address = source.Address
			.UserName = source.UserName
			.OverWritePassword = source.OverWritePassword
			.Password = source.Password

			'トラックID関連
			.TargetTrackType = source.TargetTrackType
			.TrackID = source.TrackID
			.TrackName = source.TrackName
			.IconID = source.IconID
			' SynchronizedTrack follows the track name just copied: any non-empty name gives "On",
			' and Nothing or an empty name gives "Off".
			If Not String.IsNullOrEmpty(.TrackName) Then
			  .SynchronizedTrack = "On"
			Else
			  .SynchronizedTrack = "Off"
			End If

			'機能制限
			With .FunctionLimit
				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				' The box, manual address input and scan-to-USB flags are copied only as booleans
				' and get no three-way setting below.
				.IsEnableBox = source.FunctionLimit.IsEnableBox
				.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
               
				' Each enabled function becomes "All" when BulkFunctionConvertTrueIsColor is True
				' and "BlackOnly" when it is False, and a disabled one becomes "Off". Example:
				' IsEnableCopy True with the option False gives EnableCopy2 "BlackOnly". The
				' option object is read only for enabled functions.
				If source.FunctionLimit.IsEnablePrint Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnablePrint2 = "All"
					Else
						.EnablePrint2 = "BlackOnly"
					End If
				Else
					.EnablePrint2 = "Off"
				End If

				If source.FunctionLimit.IsEnablePrintSend Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnablePrintSend2 = "All"
					Else
						.EnablePrintSend2 = "BlackOnly"
					End If
				Else
					.EnablePrintSend2 = "Off"
				End If

				If source.FunctionLimit.IsEnableScan Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableScan2 = "All"
					Else
						.EnableScan2 = "BlackOnly"
					End If
				Else
					.EnableScan2 = "Off"
				End If

				If source.FunctionLimit.IsEnableCopy Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableCopy2 = "All"
					Else
						.EnableCopy2 = "BlackOnly"
					End If
				Else
					.EnableCopy2 = "Off"
				End If

				If source.FunctionLimit.IsEnableFaxSend Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableFaxSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
					End If
				Else
					.EnableFaxSend2 = "Off"
				End If
			End With

			'プリント枚数制限
			With .TotalPrint
				' The limit and its on flag are copied unchanged; the print and send limits below
				' are handled the same way.
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			'白黒印刷枚数制限
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With

			'カラー印刷枚数制限
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With

			'カラー送信制限
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With

			'BOX数制限
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With

		End With

		Return dest

	End Function

	Public Shared Function ConvertTypeCounter( _
		  ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
		  ByRef dest As CTypeCounter) As CTypeCounter

		' A Nothing dest is replaced by a new counter, and through ByRef the caller's variable
		' receives it as well.
		If dest Is Nothing Then
		   dest = New CTypeCounter
		End If
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest

	End Function

	Public Shared Function ConvertSizeCounter( _
		  ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
		  ByRef dest As CSizeCounter) As CSizeCounter

		' A Nothing dest is replaced by a new size counter. Size code and count are then copied
		' unchanged.
		If dest Is Nothing Then
		   dest = New CSizeCounter
		End If
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest

	End Function

	#End Region

	End Class
End Namespace
