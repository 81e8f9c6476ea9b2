' Converts IP filtering settings, and their filtering address range lists, from the V54 model to
' the V2.0 model by passing each value through the V54 to V30, V30 to V23 and V23 to V20
' converters in turn. The single-item path and the list path are separate: ConvertItem works on a
' whole CIPFiltering object, ConvertList works on a CFilteringAddressRange alone, and neither
' calls the other. Intermediate results are built with Nothing as the destination, and only the
' last stage sees the caller's dest.
Option Strict On
Option Explicit On
Option Infer Off 
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObject020 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject023 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObject030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23


Namespace V54toV20.Admin
''' <summary>
''' Holds only Shared functions. ConvertItem and ConvertList set their result by assigning to the
''' function name, and Visual Basic returns that value when End Function is reached. Any statement
''' added after those assignments therefore still runs before the value goes back.
''' </summary>
Public Class CIPFiltering

	''' ******************************************************************************
	''' <summary>
	'''      変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' <remarks>変換元から変換先へコピーする</remarks>
	''' ******************************************************************************
	Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Network.CIPFiltering, _
										ByRef dest As DataObject020.Device.AdminSetting.Network.CIPFiltering) _
										As DataObject020.Device.AdminSetting.Network.CIPFiltering

		'DataObjectV5→DataObjectV3
		Dim source30 As DataObject030.Device.AdminSetting.Network.CIPFiltering = _
		DataConvertV54.UnityToUnity.V54toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

		'DataObjectV3→DataObjectV2.3
		Dim source23 As DataObject023.Device.AdminSetting.Network.CIPFiltering = _
			DataConvertV54.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source30, Nothing)

		'DataObjectV2.3→DataObjectV2.0
		ConvertItem = DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(source23, dest)

	End Function

	''' ******************************************************************************
	''' <summary>
	'''      コレクションの変換
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <remarks>変換元のコレクション内容を変換先へコピーする</remarks>
	''' ******************************************************************************
	Public Shared Function ConvertList(ByVal sourceList As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
											As DataObject020.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		'DataObjectV5→DataObjectV3
		Dim listV30 As DataObject030.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
			DataConvertV54.UnityToUnity.V54toV30.Admin.CIPFiltering.ConvertList(sourceList)

		'DataObjectV3→DataObjectV2.3
		Dim listV23 As DataObject023.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
			DataConvertV54.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(listV30)
		'DataObjectV2.3→DataObjectV2.0
		ConvertList = DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(listV23)

	End Function

End Class
End Namespace
