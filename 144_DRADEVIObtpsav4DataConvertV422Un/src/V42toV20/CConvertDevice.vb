' Top-level V42-to-V20 device conversion entry points that pass straight through to the same-named
' class in the DataConvertV42 library.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20

Namespace V42toV20
    Public Class CConvertDevice
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' The full namespace path aims the call at the V42 library's class rather than this
            ' same-named one.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.CConvertDevice.DeviceToV20(_Device)
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' Converts only the device-data part, with no device wrapper, again through the V42
            ' library.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.CConvertDevice.DataDataToV20(source)
        End Function
    End Class
End Namespace
