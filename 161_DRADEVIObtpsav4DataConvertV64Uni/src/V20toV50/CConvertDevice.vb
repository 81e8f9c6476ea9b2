' Converts v2.0 device objects to v5.0. The device header is converted by copying fields directly,
' and the common device data is converted by chaining the v2.3, v3.0 and v5.0 converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV50
Public Class CConvertDevice

    ''' <summary>
    '''デバイスクラスの変換
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
        ' Only the five fields copied below are set; every other property of the new v5.0 device
        ' keeps the value its constructor gives it.
        Dim oDeviceV50 As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice

        oDeviceV50.FWVersion = _Device.FWVersion
        oDeviceV50.HostAddress = _Device.HostAddress
        oDeviceV50.MacAddress = _Device.MacAddress
        oDeviceV50.ModelName = _Device.ModelName
        oDeviceV50.SysName = _Device.SysName

        Return oDeviceV50

    End Function


    ''' <summary>
    ''' デバイスデータ（共通項目）クラスの変換
    ''' </summary>
    Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData

        Dim oDeviceV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        oDeviceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

        ' oAppOption is used only by this last stage; the v2.3 and v3.0 stages convert source
        ' without it.
        Return V30toV50.CConvertDevice.DataDataToV50(oDeviceV30, oAppOption)

    End Function

End Class
End Namespace
