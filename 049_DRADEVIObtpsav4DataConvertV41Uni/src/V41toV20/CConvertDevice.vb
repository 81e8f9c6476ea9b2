' Converts V4.1 device objects down to V2.0 form. DeviceToV20 copies six identity fields directly.
' DataDataToV20 reads no fields itself: it chains three converters, V41 to V30, V30 to V23, then
' V23 to V20, each fed the previous one's output.
Option Strict On
Option Explicit On


Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V2 = DRADEVIO.bt.psa.v2
Imports V41 = DRADEVIO.bt.psa.v4
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V41toV20

Public Class CConvertDevice

	''' <remarks>不要かも？</remarks>
	Public Shared Function DeviceToV20(ByVal _Device As DataObjectV41.CDevice) As DataObjectV20.CDevice
		' Only these six properties are carried over, so any other V41 CDevice member stays at the
		' new V20 object's defaults. A Nothing argument fails at the first property read.
		Dim result As New DataObjectV20.CDevice
		result.FWVersion = _Device.FWVersion
		result.HostAddress = _Device.HostAddress
		result.MacAddress = _Device.MacAddress
		result.ModelName = _Device.ModelName
		result.SysName = _Device.SysName
		result.SysObjectId = _Device.SysObjectId
		Return result
	End Function

	' *****************************************************************************
	' * 名称    : DataDataToV20()
	' * 機能    : EWBデータをV20に変換する
	' * 返り値  : DataObjectV20.Device.CDeviceData
	' * 備考    : V20に戻した先にデータを格納するのでソースとリターンは同一
	' * 履歴    : 
	' *           2014.06.04 新規作成：V41仕様
	' *****************************************************************************
	Public Shared Function DataDataToV20(ByVal source As DataObjectV41.Device.CDeviceData) As DataObjectV20.Device.CDeviceData
		Dim result1 As V23.Device.CDeviceData
		Dim result3 As DataObjectV20.Device.CDeviceData

		'一度V30：に変換してからV20へと変換する
		result1 = v4.DataConvertV41.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV41.UnityToUnity.V41toV30.CConvertDevice.DataDataToV30(source))

		' The V23 intermediate goes through the V23toV20 layer's DataDataToV23 as the last hop. No
		' Nothing check sits between hops, so a Nothing from one hop goes straight into the next.
		result3 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(result1)

		Return result3

	End Function

End Class
End Namespace
