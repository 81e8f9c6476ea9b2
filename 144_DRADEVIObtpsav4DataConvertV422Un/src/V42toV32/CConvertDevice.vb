' Converts a whole device, or just its device data, from the V42 model to the V32 model. Both
' methods delegate to DataConvertV42.UnityToUnity.V42toV32.CConvertDevice and return the V32
' object it builds, without keeping state here.
Imports DRADEVIO.bt.psa.v3

Namespace V42toV32
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイスオブジェクト
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DeviceToV32(ByVal _Device As DataObjectV42.CDevice) As DataObjectV32.CDevice

            ' Takes the full V42 CDevice and returns a newly built V32 CDevice. DataDataToV32
            ' below converts only the CDeviceData part.
            Dim objDevice32 As DataObjectV32.CDevice = DataConvertV42.UnityToUnity.V42toV32.CConvertDevice.DeviceToV32(_Device)

            Return objDevice32

        End Function

        ''' <summary>
        ''' デバイスデータオブジェクト
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function DataDataToV32(ByVal _DeviceData As DataObjectV42.Device.CDeviceData) As DataObjectV32.Device.CDeviceData

            Dim objDeviceData32 As DataObjectV32.Device.CDeviceData = DataConvertV42.UnityToUnity.V42toV32.CConvertDevice.DataDataToV32(_DeviceData)

            Return objDeviceData32

        End Function

    End Class
End Namespace
