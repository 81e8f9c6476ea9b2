' Converts user records from the Src user-auth object model into the Dst model. CreateCollection
' builds a new Dst collection, and MoveCollection overwrites selected entries of an existing one;
' both call ConvertItem per record with the same CAppOption. ConvertItem rebuilds the auth user
' setting through ConvertAuthUserSetting, copies card authentication data, and rebuilds counters
' through ConvertTypeCounter and ConvertSizeCounter. It then applies default refer licence
' settings. All members are Shared and keep no state between calls.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV421

Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Imports Src = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.Component
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV421.Common


Namespace v5211toV421.UserAuth

	''' <summary>
	''' クラス変換クラス　CUserInfo用
	'''  CUserInfo.vb
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

#Region "        public static        "

		''' <summary>
		''' CUserInfoCollection変換メソッド
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function CreateCollection(ByVal sourceList As Src.CUserInfoCollection, _
																  ByVal oAppOption As CAppOption) As Dst.CUserInfoCollection

			' Each source entry gives one new Dst entry in the same order, and oAppOption is
			' passed unchanged to every ConvertItem call.
			Dim vDestItem As Dst.CUserInfo
			Dim vDestList As New Dst.CUserInfoCollection
			For Each vSourceItem As Src.CUserInfo In sourceList
				vDestItem = ConvertItem(vSourceItem, Nothing, oAppOption)
				vDestList.Add(vDestItem)
			Next

			Return vDestList

		End Function

		''' <summary>
		''' CUserInfoCollection一括変換メソッド
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function MoveCollection(ByVal sourceList As Src.CUserInfoCollection, _
															 ByRef destList As Dst.CUserInfoCollection, _
															 ByVal intStartIndex As Integer, _
															 ByVal oAppOption As CAppOption) As Integer
			' intArray lists, in ascending order, the dest indices from intStartIndex onward whose
			' flag is Appended or Registered. intCount is its length. count is the next slot to
			' fill and also the total returned.
			Dim i As Integer
			Dim intCount As Integer
			Dim count As Integer = 0
			Dim intArray() As Integer = Nothing

			With destList
				' Runs only when intStartIndex is at most Count - 1. Otherwise nothing is written
				' and 0 is returned.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DstCommon.CEnumDefine.EEditFlag.Appended
								ReDim Preserve intArray(0 To intCount)
								intArray(intCount) = i
								intCount = intCount + 1
							Case DstCommon.CEnumDefine.EEditFlag.Registered
								ReDim Preserve intArray(0 To intCount)
								intArray(intCount) = i
								intCount = intCount + 1
						End Select
					Next
					If intCount > 0 Then
						Dim vDestItem As Dst.CUserInfo
						' Source entries flagged None, Update or Delete take the slots in order,
						' and other flags use no slot. Once the slots are used up, the remaining
						' matching source entries are skipped.
						For Each vSourceItem As Src.CUserInfo In sourceList
							Select Case vSourceItem.EditFlag
								Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
									If count >= intCount Then Exit For
									' The chosen dest entry is updated in place. For example,
									' slots [0, 3] with source flags [Deleted, Registered,
									' Modified] write source 0 to dest 0 and source 1 to dest 3.
									' The loop then stops before source 2, and 2 is returned.
									vDestItem = ConvertItem(CType(vSourceItem, Src.CUserInfo), .Item(intArray(count)), oAppOption)
									count = count + 1
							End Select
						Next

					End If

				End If
			End With
			Return count


		End Function

		''' <summary>
		''' CUserInfo変換メソッド
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <param name="oAppOption"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertItem(ByVal source As Src.CUserInfo, ByVal dest As Dst.CUserInfo, ByVal oAppOption As CAppOption) As Dst.CUserInfo
			' A Nothing source returns Nothing. A given dest is modified in place and returned as
			' the same object.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then
				dest = New Dst.CUserInfo()
			End If

			Dim count As Integer
			Dim i As Integer

			' AuthUserSetting is always replaced by a new object from ConvertAuthUserSetting, so
			' source.AuthUserSetting must not be Nothing.
			With dest
				'AuthUserSetting
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				' UserAuthData fields are copied only when DeviceAuthMethod is exactly "CardAuth".
				' For any other method, or a Nothing source UserAuthData, the dest's existing
				' UserAuthData keeps its values. Unlike the counters, this writes into the dest's
				' current object instead of creating a new one.
				If Not source.UserAuthData Is Nothing Then
					With .UserAuthData
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							'認証方法
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							'認証No
							.AuthNo = source.UserAuthData.AuthNo
							'認証データサイズ
							.AuthDataSize = source.UserAuthData.AuthDataSize
							'認証データ
							.AuthData = source.UserAuthData.AuthData
							'カード種別
							.CardType = source.UserAuthData.CardType
						End If
					End With
				End If
				'AuthCounter
				If Not source.AuthCounter Is Nothing Then
					' A new AuthCounter replaces the dest's only when source has one. Each counter
					' list is then rebuilt with one converted entry per source entry in the same
					' order.
					.AuthCounter = New DstParam.CAuthCounter()
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						'TotalCounterList
						count = 0
						.TotalCounterList = New DstParam.CTypeCounterCollection()
						For count = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(count), Nothing))
						Next
						'CopyCounterList
						.CopyCounterList = New DstParam.CTypeCounterCollection()
						For count = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(count), Nothing))
						Next
						'PrintCounterList
						.PrintCounterList = New DstParam.CTypeCounterCollection()
						For count = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(count), Nothing))
						Next
						'ScanFaxCounterList
						.ScanFaxCounterList = New DstParam.CTypeCounterCollection()
						For count = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(count), Nothing))
						Next
						'TotalSizeCounterList
						.TotalSizeCounterList = New DstParam.CSizeCounterCollection()
						For count = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(count), Nothing))
						Next
					End With

					' These refer licence defaults run only when source has an AuthCounter. They
					' act on the AuthUserSetting just rebuilt above, not on any source values.
					With .AuthUserSetting.ReferLicence.ReferLevelSetting
						.SetDefault()
					End With
					With .AuthUserSetting.ReferLicence.ReferGroupSetting
						' Adds 20 entries whose ReferGroupNo is the text "1" through "20",
						' appended after whatever a new CAuthUserSetting's list already holds.
						For i = 1 To 20
							Dim tempSetting As New DstParam.CUserReferLicenceGroup()
							tempSetting.ReferGroupNo = CStr(i)
							.ReferGroupList.Add(tempSetting)
						Next
					End With

				End If
				' EditFlag is translated by CCommon.GetEditFlag because the two models use
				' separate EEditFlag enums.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function

		''' <summary>
		''' CAuthUserSetting変換メソッド
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <param name="oAppOption"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParam.CAuthUserSetting, ByRef dest As DstParam.CAuthUserSetting, ByVal oAppOption As CAppOption) As DstParam.CAuthUserSetting
			' dest is ByRef, so a newly created setting is also seen through the caller's
			' variable. source must not be Nothing, since its members are read directly.
			If dest Is Nothing Then
				dest = New DstParam.CAuthUserSetting()
			End If

			With dest
				'認証No.
				.AuthNo = source.AuthNo

				'ユーザータイプ
				.UserType = source.UserType
				'住所
				.Address = source.Address
				'ユーザー名
				.UserName = source.UserName

				'OverWritePassword, Password の取得ロジック 2010.12.11
				.OverWritePassword = source.OverWritePassword
				.Password = source.Password

				.TargetTrackType = source.TargetTrackType
				'トラックID
				.TrackID = source.TrackID
				'トラック名称
				.TrackName = source.TrackName
				'アイコンID
				.IconID = source.IconID
				'ColorSend
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				''FunctionLimit
				With .FunctionLimit
					' All six flags are copied first. IsEnablePrintSend and IsEnableScanToUsb keep
					' these copied values, while the other four are overwritten below from the
					' matching *2 strings.
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				End With

				Dim FunctionLimit As SrcParam.CFunctionLimit = source.FunctionLimit

				' Only the exact text "Off" disables a function. Any other value, including
				' Nothing, which VB compares as an empty string, enables it, so EnablePrint2
				' "BlackOnly" still sets IsEnablePrint True.
				If FunctionLimit.EnablePrint2 = "Off" Then
					dest.FunctionLimit.IsEnablePrint = False
				Else
					dest.FunctionLimit.IsEnablePrint = True
				End If

				If FunctionLimit.EnableCopy2 = "Off" Then
					dest.FunctionLimit.IsEnableCopy = False
				Else
					dest.FunctionLimit.IsEnableCopy = True
				End If

				If FunctionLimit.EnableScan2 = "Off" Then
					dest.FunctionLimit.IsEnableScan = False
				Else
					dest.FunctionLimit.IsEnableScan = True
				End If

				If FunctionLimit.EnableFaxSend2 = "Off" Then
					dest.FunctionLimit.IsEnableFaxSend = False
				Else
					dest.FunctionLimit.IsEnableFaxSend = True
				End If


				' All three color and print flags are set True regardless of the source, which
				' also replaces the ColorSend.IsSend value copied above.
				dest.ColorSend.IsSend = True
				dest.ColorPrint.IsPrint = True
				dest.BwPrint.IsPrint = True



			End With

			Return dest

		End Function

		''' <summary>
		''' CTypeCounter変換メソッド
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
			' A Nothing dest is created here and passed back through ByRef. Only CounterType and
			' Count are copied.
			If dest Is Nothing Then
				dest = New DstParam.CTypeCounter()
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' CSizeCounter変換メソッド
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
			' A Nothing dest is created here and passed back through ByRef. Only SizeCode and
			' Count are copied.
			If dest Is Nothing Then
				dest = New DstParam.CSizeCounter()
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
