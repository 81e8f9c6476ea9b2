' Converts V2.0 device records to V4.2.1 in two ways. DeviceToV421 copies the identifying fields
' directly. DataDataToV421 routes the device data through the V2.3 and V3.0 converters before the
' V4.2.1 step.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObject


Namespace V20toV421
    Public Class CConvertDevice
        ''' <summary>
        ''' V2.0.xのDeviceをV4.2.1のDeviceに変換する
        ''' </summary>
        ''' <param name="_Device">変換元Device</param>
        ''' <returns>変換後Device</returns>
        Public Shared Function DeviceToV421(ByVal _Device As CDevice) As V421.CDevice
            Dim _CDevice As New V421.CDevice

            ' Only these five properties are copied, so every other V421.CDevice member keeps its
            ' constructor default. A Nothing _Device raises NullReferenceException here.
            _CDevice.FWVersion = _Device.FWVersion
            _CDevice.HostAddress = _Device.HostAddress
            _CDevice.MacAddress = _Device.MacAddress
            _CDevice.ModelName = _Device.ModelName
            _CDevice.SysName = _Device.SysName

            Return _CDevice

        End Function

        ''' <summary>
        ''' Device.xxx の変換
        ''' </summary>
        ''' <param name="source">基データ</param>
        Public Shared Function DataDataToV421(ByVal source As Device.CDeviceData) As V421.Device.CDeviceData

            Dim dest As New V30.Device.CDeviceData
            ' The V3.0 data is built in two steps, V2.0 to V2.3 and then V2.3 to V3.0, and it
            ' replaces the object created on the line above.
            dest = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            Return DataConvertV422.UnityToUnity.V30toV421.CConvertDevice.DataDataToV421(dest)

        End Function

    End Class
End Namespace
