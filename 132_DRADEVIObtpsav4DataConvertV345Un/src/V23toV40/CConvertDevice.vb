Imports System
Imports DRADEVIO.bt.psa.v2

'-- DataObject --
Namespace V23toV40
    ''' <summary>
    ''' Unlike the other classes here, device conversion does not go through V30. Both methods hand
    ''' the V23 object straight to the DataConvertV40 converter.
    ''' </summary>
    Public Class CConvertDevice
#Region "Convert CDevice"
        ''' <summary>
        ''' Convert CDevice V23 to V40
        ''' </summary>
        ''' <param name="_Device">CDevice V23</param>
        ''' <returns>CDevice V40</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV23.CDevice) As DataObjectV40.CDevice

            ' Convert with the V40 converter
            Dim v40Device As DataObjectV40.CDevice = DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DeviceToV40(_Device)

            ' The result is returned as the V40 converter built it, with no fields changed here.
            Return v40Device

        End Function
#End Region


#Region "Convert DeviceData"
        ''' <summary>
        ''' Convert DeviceDataV23 to V40
        ''' </summary>
        ''' <param name="source">DeviceDataV23</param>
        ''' <returns>DeviceDataV40</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV40(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV40.Device.CDeviceData

            ' Convert with the V40 converter
            Dim v40DeviceData As DataObjectV40.Device.CDeviceData = DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(source)

            ' The device data is likewise returned as the V40 converter built it.
            Return v40DeviceData

        End Function
#End Region

    End Class
End Namespace
