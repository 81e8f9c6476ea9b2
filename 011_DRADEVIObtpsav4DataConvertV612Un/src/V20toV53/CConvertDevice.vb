' Converts v2.0 device records to v5.3. DevicetoV53 copies identification fields directly.
' DataDatatoV53 runs the device data through the v2.0-to-v2.3 and v2.3-to-v3.0 converters, then
' through the v3.0-to-v5.3 converter with the application option and monochrome flag.
Imports System
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V20toV53
''' <summary>
''' デバイス変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    Public Shared Function DevicetoV53( _
                                        ByVal _Device As v2.DataObject.CDevice _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice

        ' Creates a fresh v5.3 device. Only the five fields below are copied from the source;
        ' every other field keeps its constructor value.
        Dim Device_New As New v4.DataObjectV53.CDevice

        Device_New.FWVersion = _Device.FWVersion
        Device_New.HostAddress = _Device.HostAddress
        Device_New.MacAddress = _Device.MacAddress
        Device_New.ModelName = _Device.ModelName
        Device_New.SysName = _Device.SysName

        Return Device_New

    End Function

    Public Shared Function DataDatatoV53( _
                                          ByVal source As v2.DataObject.Device.CDeviceData _
                                          , ByVal oAppOption As CAppOption _
                                          , ByVal IsMonochrome As Boolean _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

        'base変換
        Dim oDeviceDataBase As New v3.DataObjectV30.Device.CDeviceData
        ' Produces v3.0 device data, which is the input the v5.3 stage requires.
        oDeviceDataBase = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                                    v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

        ' oAppOption and IsMonochrome are passed only to this last stage.
        Return V30toV53.CConvertDevice.DataDatatoV53( _
                                                                oDeviceDataBase _
                                                                , oAppOption _
                                                                , IsMonochrome _
                                                             )
    End Function

End Class

End Namespace
