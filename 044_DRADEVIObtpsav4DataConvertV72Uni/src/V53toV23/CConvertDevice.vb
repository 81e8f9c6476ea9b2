' Converts V53 device records to V23. DeviceToV23 copies six identifying fields into a new object,
' and DataDataToV23 runs configuration data through the V53-to-V30 and V30-to-V23 converters.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23
    ''' <summary>
    ''' CConvertDeviceDataV23
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        'V53Device -> V23Device
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV53.CDevice) As DataObjectV23.CDevice

            ' Only the six fields below are copied into this new object, and the source is only
            ' read.
            Dim oDevice As New DataObjectV23.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice

        End Function

        '設定データ → V23設定データ
        Public Shared Function DataDataToV23(ByVal source As DataObjectV53.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV23.Device.CDeviceData

            Dim V23Data As DataObjectV23.Device.CDeviceData
            ' oAppOption reaches only the inner V53-to-V30 step, which runs before the V30-to-V23
            ' conversion.
            V23Data = DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV72.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))

            Return V23Data

        End Function


    End Class

End Namespace
