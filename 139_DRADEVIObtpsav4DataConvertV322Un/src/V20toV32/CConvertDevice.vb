Imports System


Imports DRADEVIO.bt.psa.v4.DataObjectV322

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Imports DataConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity

Namespace V20toV32
    ''' <summary>
    ''' Device class converting from version [2.20] to [3.22]
    ''' [GUI only]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert Device: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="_Device">Device [2.20] need convert</param>
        ''' <returns>Device [3.22] </returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV32(ByVal _Device As DataObjectV20.CDevice) As DataObjectV32.CDevice
            ' Delegates wholly to the v3 DataConvertV32 converter, so the result is a
            ' DataObjectV32 device even though this class lives in the DataConvertV322 namespace.
            ' Changes to the mapping belong in that converter, not here.
            Dim _DeviceV32 As DataObjectV32.CDevice = DataConvertV32.V20toV32.CConvertDevice.DeviceToV32(_Device)
            Return _DeviceV32
        End Function

        ''' <summary>
        ''' Convert Device DataData: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">Device DataData [2.20] need convert</param>
        ''' <returns>Device DataData [3.22] </returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV32(ByVal source As DataObjectV20.Device.CDeviceData) As DataObjectV32.Device.CDeviceData
            ' The device data alone goes through the same v3 converter, and no field is touched
            ' here.
            Dim _DataDataV32 As DataObjectV32.Device.CDeviceData = DataConvertV32.V20toV32.CConvertDevice.DataDataToV32(source)
            Return _DataDataV32
        End Function
    End Class
End Namespace
