' Converts a whole DataObjectV40 CDevice, or only its CDeviceData, to the DataObjectV32 types.
' Both calls go to DataConvertV40.UnityToUnity.V40toV32.CConvertDevice, and its result is returned
' unchanged.
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32
Public Class CConvertDevice

#Region " Mell本体:DeviceToV32 "
    ''' <summary>
    ''' DataObjectV40.CDevice -> DataObjectV32.CDeviceのオブジェクトに変換
    ''' </summary>
    ''' <param name="_Device">変換するDataObjectV40.CDevice</param>
    ''' <returns>変換後のDataObjectV32.CDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV32(ByVal _Device As DataObjectV40.CDevice) As DataObjectV32.CDevice

        Return DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_Device)

    End Function

#End Region


#Region " Deviceデータ変換 "
#Region " V40->V32 "
    ''' <summary>
    ''' Converts a standalone CDeviceData instead of a whole CDevice, passing it to the same-named
    ''' method in DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.
    ''' </summary>
    Public Shared Function DataDataToV32(ByVal _DeviceData As DataObjectV40.Device.CDeviceData) As DataObjectV32.Device.CDeviceData

        Return DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_DeviceData)

    End Function
#End Region

#End Region

End Class
End Namespace
