' Converts a whole V30 device and its device data to V20 by delegating directly to the V30
' library's V30-to-V20 converter, with no V23 step in between.
Imports DRADEVIO.bt.psa.v2.DataObject.Device

Namespace V30toV20

    Public Class CConvertDevice
        ''' <summary>
        ''' ?I?u?W?F?N?g?ϊ?
        ''' </summary>
        ''' <param name="_Device">??l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)

        End Function

        ''' <summary>
        ''' ?f?[?^?A?C?e???ϊ?
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As CDeviceData

            ' The return type CDeviceData resolves through the Imports above to the V20 device
            ' data type.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)

        End Function

    End Class

End Namespace
