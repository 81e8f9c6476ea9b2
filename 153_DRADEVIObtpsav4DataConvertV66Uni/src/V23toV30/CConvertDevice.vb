' Gives the V23 to V30 conversion of a device and of its device data under this assembly's
' namespace. Each method returns whatever the same-named DataConvertV30 class produces for the
' given source.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V23toV30
Public Class CConvertDevice
    ''' <summary>
    ''' デバイス変換処理
    ''' </summary>
    ''' <param name="_Device">CDevice</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        ' Only the source is passed and there is no destination argument, so the V30 device is the
        ' return value.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
    End Function
    ''' <summary>
    ''' CDeviceDataオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">Datadata</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        ' Device data is converted apart from the device itself, so callers that need both must
        ' call both methods.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
    End Function
End Class
End Namespace
