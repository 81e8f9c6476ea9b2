' Converts v50 device objects into v20 ones. DeviceToV20 copies six identity fields directly.
' DataDataToV20 maps nothing itself and instead runs the data through three successive converters:
' v50 to v30, v30 to v23 and v23 to v20.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V50toV20

    ''' <summary>デバイス情報に関連する変換処理を提供する</summary>
	Public Class CConvertDevice
        ''' <summary>Device情報の変換</summary>
        ''' <param name="_Device">v50.DataObject.CDevice</param>
        ''' <returns>v20.DataObject.CDevice</returns>
		Public Shared Function DeviceToV20(ByVal _Device As DataObjectV50.CDevice) As DataObject.CDevice
			' A fresh v20 object is built on each call and the source is only read; any v20 field
			' other than the six below keeps what the constructor gives it.
			Dim oSrcDevice As New DataObject.CDevice

			With oSrcDevice
				.FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
			End With

			Return oSrcDevice
		End Function
        ''' <remarks>DeviceDataからDeviceDataに変換(V2.0)</remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV50.Device.CDeviceData, _
                                        ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.CDeviceData
            ' The option object reaches only the first stage, v50 to v30; the later stages get the
            ' intermediate result alone.
            Dim s23 As DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(V50toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Dim oRet As DataObject.Device.CDeviceData = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(s23)
            Return oRet
        End Function
    End Class
End Namespace
