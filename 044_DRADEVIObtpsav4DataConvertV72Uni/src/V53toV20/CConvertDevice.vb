' Converts V53 device records to the V20 model. DeviceToV20 copies six identifying fields into a
' new object, while DataDataToV20 passes configuration data through the V30 and V23 converters
' before it reaches V20.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2

Namespace V53toV20
    ''' <summary>
    ''' CConvertDeviceDataV53
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        'V53Device -> V20Device
        Public Shared Function DeviceToV20(ByVal _Device As DataObjectV53.CDevice) As DataObject.CDevice

            ' A new V20 object is built on each call, and the V53 source is only read.
            Dim oDevice As New DataObject.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice

        End Function

        '設定データ → V20設定データ
        Public Shared Function DataDataToV20(ByVal source As DataObjectV53.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.CDeviceData

            'V53データ→V30データ→V23データ
            Dim V23Data As DataObjectV23.Device.CDeviceData
            ' The inner call runs first: V53 to V30, which is the only stage given oAppOption, and
            ' then V30 to V23.
            V23Data = DataConvertV72.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DataConvertV72.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))

            'V23データ→V20データ
            Dim V20Data As DataObject.Device.CDeviceData
            ' The final hop calls the V23toV20 converter's DataDataToV23 method, and its result is
            ' the V20 data returned.
            V20Data = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V23Data)

            Return V20Data

        End Function


    End Class

End Namespace
