' Builds V2.0 device objects from V54 ones in two ways. DeviceToV20 copies a handful of identity
' fields directly. DataDataToV20 converts the complete device data through the V54 to V30, V30 to
' V23 and V23 to V20 converters in turn.
Option Strict On
Option Explicit On
Option Infer Off
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObject020 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject023 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObject030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V54toV20
Public Class CConvertDevice

	''' -----------------------------------------------------------------------------------------------
	''' <summary>
	'''  デバイスデータをV2へ
	''' </summary>
	''' <param name="_Device">デバイスデータ</param>
	''' <returns>自身のデータ</returns>
	''' -----------------------------------------------------------------------------------------------
	Public Shared Function DeviceToV20(ByVal _Device As DataObject.CDevice) As DataObject020.CDevice
		' Only the six fields below are copied, and every other member of the new V20 CDevice
		' keeps the value its constructor gives. A Nothing _Device fails with a
		' NullReferenceException on the first read.
		Dim oV20 As New DataObject020.CDevice
		oV20.FWVersion = _Device.FWVersion
		oV20.HostAddress = _Device.HostAddress
		oV20.MacAddress = _Device.MacAddress
		oV20.ModelName = _Device.ModelName
		oV20.SysName = _Device.SysName
		oV20.SysObjectId = _Device.SysObjectId
		Return oV20
	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' デバイスの全てのデータを変換する(DataData→DataData)
	''' </summary>
	''' --------------------------------------------------------------------------------
	Public Shared Function DataDataToV20(ByVal source As DataObject.Device.CDeviceData, ByVal oAppOption As CAppOption) As DataObject020.Device.CDeviceData
		Dim oV30 As DataObject030.Device.CDeviceData
		Dim oV23 As DataObject023.Device.CDeviceData
		' oAppOption is used only by this first stage; the later stages take the converted data
		' alone.
		oV30 = DataConvertV54.UnityToUnity.V54toV30.CConvertDevice.DataDataToV30(source, oAppOption)
		oV23 = DataConvertV54.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(oV30)
		Return DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(oV23)
	End Function

End Class

End Namespace
