' Converts user-authentication user data from the V74 object model to the V20 model. It runs the
' data through three converters in fixed order: V74toV30 and V30toV23 from this assembly, then
' V23toV20 from the DataConvertV23 library. Each method passes one stage's result directly into
' the next. The application option object is given only to the first stage, so any
' option-dependent choice happens while the data is still being turned into V30. No state is held
' between calls.
Imports Common30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports Common23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports Common32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports Common34 = DRADEVIO.bt.psa.v3.DataObjectV34.Device.Common
Imports Common40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports Common41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports Common42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23

Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports AppOptionModel = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
Imports DataObjectV20Model = DRADEVIO.bt.psa.v2.DataObject


Namespace V74toV20.UserAuth
	 ''' <summary>
	 ''' Stateless shared pass-throughs that mirror the method names of the three stage converters.
	 ''' </summary>
	 Public Class CUser
		 Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOptionModel) As DataObjectV20Model.Device.UserAuth.CUserInfoCollection
			' oAppOption reaches only the V74toV30 CreateCollection; the later stages take no
			' option and work purely from the V30 and V23 collections they are handed.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(V74toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
		End Function
     
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV20Model.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOptionModel) As Integer
		' The source is fully converted into new V30 and V23 collections first. Only the last step
		' inserts into the caller's destList at intStartIndex, and its Integer result is returned
		' unchanged.
		Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(V74toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)
	End Function
     
	Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV20Model.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOptionModel) As DataObjectV20Model.Device.UserAuth.CUserInfo
		' Intermediate destinations are Nothing; the caller's dest is used only by the V23toV20
		' stage, and oAppOption only by the first stage.
		Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(V74toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
	End Function
     
	Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV20Model.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOptionModel) As DataObjectV20Model.Device.UserAuth.Parameter.CAuthUserSetting
		Dim dataSource As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
		Dim dataDest As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
		Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
		dataSource = source
		dataDest = Nothing
		' The first stage gets a Nothing destination plus the option object; _d2 holds its V30
		' result for the next stage.
		Dim _d2 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V74toV30.UserAuth.CUser.ConvertAuthUserSetting(dataSource, dataDest, oAppOption)
		_dest = Nothing
		' _dest is Nothing for the V30toV23 step. The caller's ByRef dest is forwarded only to the
		' final V23toV20 step, whose return value is the result.
		Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30toV23.UserAuth.CUser.ConvertAuthUserSetting(_d2, _dest), dest)
	End Function
     
	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV20Model.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV20Model.Device.UserAuth.Parameter.CTypeCounter
		Dim dataSource As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
		Dim dataDest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
		Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
		dataSource = source
		dataDest = Nothing
		' Unlike ConvertAuthUserSetting, type-counter conversion takes no option object at any
		' stage.
		Dim _d2 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V74toV30.UserAuth.CUser.ConvertTypeCounter(dataSource, dataDest)
		_dest = Nothing
		' Same chaining as above: the V23 destination is Nothing and the caller's dest reaches
		' only the final step.
		Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V30toV23.UserAuth.CUser.ConvertTypeCounter(_d2, _dest), dest)
	End Function
     
	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV20Model.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV20Model.Device.UserAuth.Parameter.CSizeCounter
		Dim dataSource As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
		Dim dataDest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
		Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
		dataSource = source
		dataDest = Nothing
		' Size counters follow the same option-free, three-stage chain as type counters.
		Dim _d2 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V74toV30.UserAuth.CUser.ConvertSizeCounter(dataSource, dataDest)
		_dest = Nothing
		Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V30toV23.UserAuth.CUser.ConvertSizeCounter(_d2, _dest), dest)
	End Function
End Class
End Namespace
