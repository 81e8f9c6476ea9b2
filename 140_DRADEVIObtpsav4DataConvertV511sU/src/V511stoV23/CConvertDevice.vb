' Converts device base information from V511s to V23. The basic device record is copied field by
' field directly, while device data goes through V30 using the two chained converters.
Imports CDataContextV511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports CDataContextV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CDataContextV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDataConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV30
Imports CDataV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V511stoV23

    Public Class CConvertDevice

        ''' <summary>
        ''' 本体情報基本クラスを変換します(V511s=>V23).
        ''' </summary>
        Public Shared Function DeviceToV23(ByVal _Device As CDataContextV511s.CDevice) As CDataContextV23.CDevice
            ' Only these six properties are copied, so any other V23 property keeps its
            ' constructor value. A Nothing _Device fails on the first property read.
            Dim _CDevice As New CDataContextV23.CDevice
            _CDevice.FWVersion = _Device.FWVersion
            _CDevice.HostAddress = _Device.HostAddress
            _CDevice.MacAddress = _Device.MacAddress
            _CDevice.ModelName = _Device.ModelName
            _CDevice.SysName = _Device.SysName
            _CDevice.SysObjectId = _Device.SysObjectId

            Return _CDevice
        End Function

        Public Shared Function DataDataToV23(ByVal source As CDataContextV511s.Device.CDeviceData) As CDataContextV23.Device.CDeviceData
            ' Unlike DeviceToV23, this path does no mapping of its own and reuses the V30
            ' intermediate converters.
            Dim V30_Source As CDataContextV30.Device.CDeviceData = CDataConvertV511s.CConvertDevice.DataDataToV30(source)
            Dim V23_Dest As CDataContextV23.Device.CDeviceData = CDataV23toV30.CConvertDevice.DataDataToV23(V30_Source)
            Return V23_Dest
        End Function

    End Class

End Namespace
