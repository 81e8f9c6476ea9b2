' Copies user authentication records between CUserInfo collections field by field, through the
' same two entry points as the track converter. CreateCollection builds a new list from every
' source item. MoveCollection overwrites destination entries flagged Appended or Deleted with
' source entries flagged Registered or Modified. ConvertItem rebuilds the user setting through
' ConvertAuthUserSetting and each counter list through ConvertTypeCounter and ConvertSizeCounter,
' copies card data only for card authentication, and maps the edit flag with CCommon.GetEditFlag.
' The oAppOption argument is handed down from each public method to ConvertAuthUserSetting.
Namespace V52toV422.UserAuth
Public Class CUser

#Region "interface"
	''' <summary>
    ''' Function to create deep copy object of CUserInfoCollection
	''' </summary>
    ''' <param name="sourceList">object that want to create deep copy</param>
    ''' <returns>deep copy object of input(send to server)</returns>
	Public Shared Function CreateCollection( _
		ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
		ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
	) As DataObjectV5211.Device.UserAuth.CUserInfoCollection
		' Items keep their source order. A Nothing item yields a Nothing entry, and an empty
		' source gives an empty collection.
		Dim dest As New DataObjectV5211.Device.UserAuth.CUserInfoCollection
		For Each item As DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
			dest.Add(ConvertItem(item, Nothing, oAppOption))
		Next
		Return dest
	End Function

	''' <summary>
    ''' Function to copy data of CUserInfoCollection object to defined collection object
	''' </summary>
    ''' <param name="sourceList">source</param>
    ''' <param name="destList">destination</param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>no of converted items</returns>
	Public Shared Function MoveCollection( _
		ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
		ByRef destList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
		ByVal intStartIndex As Integer, _
		ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
		) As Integer

		Dim index, move_index As Integer
		Dim index_buf() As Integer = Nothing
		move_index = 0
		Dim sourceindex As Integer = 0

		' Nothing is written unless intStartIndex is below Count; otherwise 0 is returned.
		With destList
			'New追加方式
			If intStartIndex < .Count Then
				' First pass: collect the positions, from intStartIndex on, of destination entries
				' flagged Appended or Deleted. Only these slots may be overwritten.
				For index = intStartIndex To .Count - 1
					'新規/削除
					Select Case .Item(index).EditFlag
						Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
						DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
							'新規/削除の場合
						Case Else
							Continue For
					End Select
					' The buffer grows by one per matching slot, so index_buf always holds exactly
					' move_index ascending positions.
					ReDim Preserve index_buf(move_index)
					index_buf(move_index) = index
					move_index += 1
				Next

				If move_index > 0 Then
					' Second pass: each Registered or Modified source item goes into the next
					' recorded slot, in order. Example: destination flags Appended, Registered,
					' Deleted with intStartIndex 0 give slots 0 and 2. Source flags Registered,
					' Modified, Modified then write the first source item into slot 0 and the
					' second into slot 2, stop before the third, and return 2.
					For Each sourceItem As DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
						Select Case sourceItem.EditFlag
							'変更の場合
							Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
							DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
							DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
								' Stops as soon as every recorded slot is filled, so any remaining
								' eligible source items are not written anywhere.
								If sourceindex >= move_index Then Exit For
								' The existing entry is passed as the destination, so ConvertItem
								' writes into it and its return value is not needed. The entry's
								' EditFlag then comes from the source item.
								ConvertItem(sourceItem, .Item(index_buf(sourceindex)), oAppOption)
								sourceindex += 1
							Case Else
								'なにもしない
						End Select
					Next
				End If
			End If
		End With
		' The number of slots written, at most move_index. It is 0 when there was no slot or no
		' eligible source item.
		Return sourceindex
	End Function

#End Region

#Region "private/internal"
	''' <summary>
	''' Fills dest from source, creating dest when it is Nothing, and returns it. A Nothing source
	''' returns Nothing and leaves dest untouched.
	''' </summary>
	Public Shared Function ConvertItem( _
		ByVal source As DataObjectV5211.Device.UserAuth.CUserInfo, _
		ByVal dest As DataObjectV5211.Device.UserAuth.CUserInfo, _
		ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
	) As DataObjectV5211.Device.UserAuth.CUserInfo

		If source Is Nothing Then Return Nothing
		If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.CUserInfo
		Dim index As Integer
		With dest
			' AuthUserSetting is always replaced by a newly built object. source.AuthUserSetting
			' must be set, because its fields are read without a check.
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
			' Card data is written into the destination's existing UserAuthData object only when
			' the source method is exactly "CardAuth". For any other method, or when the source
			' has no data, the destination's UserAuthData stays as it was.
			If Not source.UserAuthData Is Nothing Then
				With .UserAuthData
					If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
						.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						.AuthNo = source.UserAuthData.AuthNo
						.AuthDataSize = source.UserAuthData.AuthDataSize
						.AuthData = source.UserAuthData.AuthData
						.CardType = source.UserAuthData.CardType
					End If
				End With
			End If

			' With no source counter, the destination's AuthCounter is left unchanged. Otherwise a
			' new counter replaces it, and every list is rebuilt in source order from source lists
			' that must be non-Nothing.
			If Not source.AuthCounter Is Nothing Then
				.AuthCounter = New DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					index = 0
					.TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
					Next
					.CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
					Next
					.PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
					Next
					.ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
					For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
					Next
					.TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
					For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
					Next
				End With
			End If
			' The flag is not copied as is but mapped through CCommon.GetEditFlag.
			.EditFlag = V52toV422.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With

		Return dest
	End Function

	''' <summary>
	''' Copies the user setting fields into dest, creating dest when it is Nothing. The nested
	''' ColorSend and FunctionLimit objects of dest are written into rather than created here.
	''' </summary>
	Public Shared Function ConvertAuthUserSetting( _
			ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
			ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
			ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
			) As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
		If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting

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
			.AccountStop = source.AccountStop
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With
			' All six booleans are copied first. Only IsEnablePrintSend and IsEnableScanToUsb keep
			' their copied values; the other four are recomputed from the string limits below.
			With .FunctionLimit
				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				'20170814 added begin
				With source.FunctionLimit
					' Each of print, copy, scan and fax send becomes False only when its string
					' limit is exactly "Off", and True for any other value such as "All". Under VB
					' string comparison a Nothing string counts as empty, so it also yields True.
					' Example: EnablePrint2 "Off" and EnableCopy2 "All" give IsEnablePrint False
					' and IsEnableCopy True.
					If .EnablePrint2 = "Off" Then
						dest.FunctionLimit.IsEnablePrint = False
					Else
						dest.FunctionLimit.IsEnablePrint = True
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

					' The ColorSend.IsSend value copied above is overridden, so it always ends up
					' True whatever the source held.
					dest.ColorSend.IsSend = True
				End With
				'20170814 end
			End With
		End With
		Return dest
	End Function

	''' <summary>
	''' Copies the counter type and count into dest, creating dest when it is Nothing.
	''' </summary>
	Public Shared Function ConvertTypeCounter( _
		ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
		ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter _
	) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function

	''' <summary>
	''' Works like ConvertTypeCounter, but for counters keyed by size code.
	''' </summary>
	Public Shared Function ConvertSizeCounter( _
		ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
		ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter _
	) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function

#End Region

End Class
End Namespace
