' Common
Imports CConvertException = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV512s.Common.CConvertException
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV512s.UserAuth
	''' <summary>
	''' ユーザ情報クラス(CUserInfo)、ユーザ情報コレクションクラス(CUserInfoCollection)をコンバートするためのユーティリティクラス。
	''' 【基本使い方】
	'''   1)	CreateCollection()で、ソースのコレクションクラスインスタンスから、コレクションとリストを生成する。
	'''   2)	MoveCollection(), ConvertItem()を使用して、各クラスのプロパティに値を設定する。
	''' </summary>
	''' <remarks>
	''' 【CreateCollection】
	'''   ______________________________________________________________________
	'''     2.1.3) CreateCollection()
	'''       Purpose     Create collection and list from source collection class.
	'''       Description Create collection and list from source collection class instance specified 
	'''                   by the parameter "sourceList" by following procedures.
	'''                   a) Create collection class "destList" of the conversion destination.
	'''                   b) All elements of "sourceList" are passed to ConvertItem() in order 
	'''                      and return the instance to convert to the collection "destList" 
	'''                      and datasource "destListance".
	'''                   c) Return "destList" and "destListance" .
	''' 【MoveCollection】
	'''   ______________________________________________________________________
	'''     2.1.3) MoveCollection()
	'''       Purpose     Set valuable to the property of the conversion destination collection class
	'''                   and list class.
	'''       Description Set the values from the property of the source collection class instance 
	'''                   specified by "sourceList" to the property of the destination class instance 
	'''                   that corresponds to "destListance" specified by parameter "intStartIndex".
	'''                   The array of "EEdit" case ADD and CHANGE of "sourceList" is passed 
	'''                   to ConvertItem() with the corresponding class instance of the conversion 
	'''                   destination to call and convert them.
	'''                   Start conversion from index having CHANGE or DELETE of "destListance.EEdit" 
	'''                   which greater than "intStartIndex" and  continue conversion until the number 
	'''                   of "EEdit" element of DELETE equals to "intStartIndex". 
	'''                   If the number of "EEdit" element of DELETE of "sourceList" are more than 
	'''                   of "destListance", "destList.EDit" of destination is span.
	'''                   For example, when "intStartIndex" is 0, "destList" has 3 CHANGE elements, 
	'''                   AND "sourceList" has a DELETE and an ADD from 4 elements, the 3 CHANGE elements 
	'''                   of "destListance" is applied with 2 elements DELETAE of "sourceList",
	'''                   and after 3th element of CHANGE of "destList", an ADD element of "sourceList"
	'''                   is added by COME-FROM.
	''' 【ConvertItem】
	'''   ______________________________________________________________________
	'''     2.1.1) ConvertItem()
	'''       Purpose     Set the values from the property of the source class instance specified by 
	'''                   the parameter "source" to the the property of convert destination class 
	'''                   instance specified by "dest", and return the instacne "dest".
	''' </remarks>
	Public Class CUser

		#Region "Constants"
		#End Region

		#Region "Members"
		#End Region

		#Region "Properties"
		#End Region

		#Region "Enumerations"
		#End Region

		#Region "Methods"

		''' <summary>
		''' Create collection and list from source collection class.
		''' </summary>
		''' <param name="sourceList">Source collection class instance.</param>
		''' <returns>Collection for conversion destination (CUserInfoCollection)</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection _
												, ByVal oAppOption As CAppOption _
												) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection
			' Items are added in source order, so the result has the same count and order as the
			' source.
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection

			For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
				' Each item is converted into a new instance. A Nothing source item comes back as
				' Nothing and is added as a Nothing entry, so positions match the source.
				destList.Add(ConvertItem(item, Nothing, oAppOption))
			Next

			'create end, return the value.
			Return destList
		End Function

		''' <summary>
		''' Set valuable to the property of the convert destination collection class and list class.
		''' </summary>
		''' <param name="sourceList">Source collection class instance.</param>
		''' <param name="destList">Destination list class instance.</param>
		''' <param name="intStartIndex">Start index of list to convert.</param>
		''' <returns>Number of elements that were set.</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection( _
		  ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection _
		, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection _
		, ByVal intStartIndex As Integer _
		, ByVal oAppOption As CAppOption _
		) As Integer

			Dim idx As Integer
			Dim intControlCount As Integer							' Number of elements that controlled.
			Dim intArrayControl() As Integer = Nothing				' Control array.
			Dim intControlIndex As Integer = 0						' Index of control.
			Dim intReturnValue As Integer							' Number of elements that were set.
			Dim item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo	' Item of collection.

			With destList
				' Check start point is not over the last element.
				If intStartIndex <= (.Count - 1) Then

					' Count modified elements from start point to last.
					For idx = intStartIndex To (.Count - 1)

						' Only Add and Change entries at or after the start index become targets,
						' and their indexes are kept in ascending order.
						Select Case .Item(idx).EditFlag()

							' Add.
							Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended

							' Change.
							Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified

							' Delete or Other.
							Case Else
								Continue For
						End Select

						' The array grows by one for each target. It stays Nothing when no target
						' is found, which is why the count is checked before it is used.
						ReDim Preserve intArrayControl(intControlCount)
						intArrayControl(intControlCount) = idx
						intControlCount += 1
					Next

					' Set the propery.
					If intControlCount > 0 Then
						' Set values.
						For Each item In sourceList
							' Source items with Sent, Receive or Delete are taken in source order.
							' Each one fills the next collected destination slot, so the nth
							' matching source item goes to the nth Add or Change entry.
							Select Case item.EditFlag
								Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
									 DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
									 DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
									' ConvertItem writes into the existing destination instance in
									' place, so its return value is not needed here. Its
									' AuthUserSetting is still replaced by a new object rather
									' than merged.
									If intControlIndex >= intControlCount Then
										Exit For
									End If
									ConvertItem(item, .Item(intArrayControl(intControlIndex)), oAppOption)
									intControlIndex += 1

								' Other.
								Case Else
							End Select
						Next
					End If

				End If


			End With

			' This is the number of source items applied, not the number of target slots found.
			' For example, 3 targets and 2 matching source items return 2.
			intReturnValue = intControlIndex
			Return intReturnValue
		End Function

		''' <summary>
		''' Convert item.
		''' </summary>
		''' <param name="source">Source class instance.</param>
		''' <param name="dest">Dest class instance.</param>
		''' <returns>Set value as to dest.</returns>
		''' <remarks>
		''' Volatile value is set with nothing or constant value.
		''' </remarks>
		Public Shared Function ConvertItem( _
									  ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo _
									, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo _
									, ByVal oAppOption As CAppOption _
									) As DataObjectV512s.Device.UserAuth.CUserInfo
			' A Nothing source returns Nothing and leaves any passed dest untouched.
			If source Is Nothing = True Then
				Return Nothing
			End If
			If dest Is Nothing = True Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo()
			End If
			With dest
				' Nothing is passed as the destination, so any AuthUserSetting already on dest is
				' discarded. This must run before the card data copy and the refer licence writes
				' below, because both write into this new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If source.UserAuthData Is Nothing = False Then
					' Only existing fields of dest.UserAuthData are set, so it must already exist
					' on dest. Any method other than "CardAuth" leaves those fields unchanged.
					With .UserAuthData
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							'' AUTH_CARD_DATA取得対応
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
							'' ここまで
						End If
					End With
				End If

				' Counter information.
				If source.AuthCounter Is Nothing = False Then
					' A new counter object replaces any existing one on dest. Each list below
					' starts empty and then gets one converted entry per source entry, in the same
					' order.
					.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthCounter()
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim idx As Integer

						' Total counter list.
						idx = 0
						.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
						' Every source counter list is read without a null check, so all five must
						' be present when AuthCounter is.
						For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add( _
							ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
						Next

						' Copy counter list.
						idx = 0
						.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add( _
							ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
						Next

						' Print counter list.
						idx = 0
						.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add( _
							ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
						Next

						' ScanFax counter list.
						idx = 0
						.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
						For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add( _
							ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
						Next

						' TotalSizeCounter.
						idx = 0
						.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounterCollection()
						For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add( _
							ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
						Next
					End With
				End If

				' Refer licence setting for 5.12s.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim no As Integer
					Dim referlicencegroup As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup
					' Twenty groups numbered "1" to "20" are added with default values. They
					' are appended to whatever list the new AuthUserSetting already holds.
					For no = 1 To 20
						referlicencegroup = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup()
						referlicencegroup.ReferGroupNo = no.ToString
						.ReferGroupList.Add(referlicencegroup)
					Next
				End With

				' The old edit flag is mapped to its new equivalent by the shared helper rather
				' than copied directly.
				.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV512s.Common.CCommon.GetEditFlag(source.EditFlag)

				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			' Return the changed class.
			Return dest
		End Function

		#Region "Sub Method"

		#Region "Auth User Setting"
		''' <summary>
		''' AuthUserSetting converter.
		''' </summary>
		''' <param name="source">Source class instance.</param>
		''' <param name="dest">Dest class instance.</param>
		''' <returns></returns>
		''' <remarks>Set AuthUserSetting property.</remarks>
		Public Shared Function ConvertAuthUserSetting( _
													ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting _
												  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting _
												  , ByVal oAppOption As CAppOption _
												 ) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting

			' Because dest is ByRef, the caller's variable also receives the new instance when it
			' was Nothing. The source and all of its nested settings are read without null checks.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting()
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

				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					' "FaxOnly" becomes "Off". Every other value is copied unchanged.
					If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
						.EnableAddressManualInput = "Off"
					Else
						.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					End If
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

					'' V50 -> 512SPC用変換値セット
					With source.FunctionLimit
						' These string settings override the booleans copied above, so they must
						' stay after those assignments. Any value other than "Off", including
						' Nothing or an empty string, gives True.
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

						' Forced to True, overwriting the values copied from BwPrint, ColorPrint
						' and ColorSend above.
						dest.ColorSend.IsSend = True
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True
					End With
					'' ここまで
				End With
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			' End of process.
			Return dest
		End Function
		#End Region

		#Region "Type Counter"
		''' <summary>
		'''	Counter valuable is set.
		''' </summary>
		''' <param name="source">Source class instance.</param>
		''' <param name="dest">Dest class instance.</param>
		''' <returns></returns>
		''' <remarks>Set type control of counter.</remarks>
		Public Shared Function ConvertTypeCounter( _
												ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter _
											  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter _
											 ) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter
			' Because dest is ByRef, the caller's variable receives the new instance. The source
			' must not be Nothing.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter()
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			' Return the changed class.
			Return dest
		End Function
		#End Region

		#Region "Size Counter"
		''' <summary>
		''' Counter valuable is set.
		''' </summary>
		''' <param name="source">Source class instance.</param>
		''' <param name="dest">Dest class instance.</param>
		''' <returns></returns>
		''' <remarks>Set type control of counter.</remarks>
		Public Shared Function ConvertSizeCounter( _
												ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
											  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter _
											  ) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter
			' Because dest is ByRef, the caller's variable receives the new instance. The source
			' must not be Nothing.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter()
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			' Return the changed class.
			Return dest
		End Function
		#End Region

		#End Region

		#End Region

	End Class
End Namespace
