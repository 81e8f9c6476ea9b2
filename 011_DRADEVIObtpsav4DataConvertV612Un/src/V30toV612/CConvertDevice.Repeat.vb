' Converts a version 3.0 device and its device data into version 6.1.2 objects.
' CTransferByReflection.Transfer copies from the source first. The code then sets the hardware ID
' for the device, or the mapped edit flag and device ID for the data, by hand, so these values
' override anything the transfer wrote.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Namespace V30toV612

    Public Class CConvertDevice

#Region " Convert Data "


        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV612(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice

            ' newDevice starts as Nothing, so the HardwareID line below needs Transfer to have
            ' supplied an instance through its second argument.
            Dim newDevice As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice
            CTransferByReflection.Transfer(_Device, newDevice, GetType(CDevice))

            With _Device
                newDevice.HardwareID = .HardwareID 'Hardware ID
            End With

            Return newDevice

        End Function

        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV612(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData

            ' This is Nothing too until Transfer supplies an instance for the assignments below.
            Dim newDeviceData As DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData
            CTransferByReflection.Transfer(source, newDeviceData, GetType(CDeviceData))

            newDeviceData.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            newDeviceData.DeviceID = source.DeviceID

            Return newDeviceData

        End Function

#End Region

    End Class
End Namespace
