' Converts a whole V23 device, or its device data part, to the V30 types by calling the
' CConvertDevice converter in the V30 data-convert library and returning its result.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Imports DataObjectV30Mfp = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter


Namespace V23toV30
    Public Class CConvertDevice


        ''' <summary>
        ''' CDeviceデータのコンバート
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV30(ByVal _Device As DataObjectV23.CDevice) As CDevice
            ' The complete device conversion happens inside the library call; this overload adds
            ' nothing.
            DeviceToV30 = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
        End Function


        ''' <summary>
        ''' CdeviceDataデータのコンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV30(ByVal source As DataObjectV23Param.CDeviceData) As CDeviceData
            ' Converts only the device data object, taking its V23 value and returning the
            ' library's V30 result.
            DataDataToV30 = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function


    End Class
End Namespace
