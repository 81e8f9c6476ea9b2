' Converts a whole v2 device, or only its device data, to v4.01 by handing each call to the
' V20toV401 CConvertDevice in the DataConvertV401 library.
Imports dos20 = DRADEVIO.bt.psa.v2.DataObject
Imports dos401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports dco401 = DRADEVIO.bt.psa.v4.DataConvertV401

Namespace V20toV401
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV401(ByVal _Device As dos20.CDevice) As dos401.CDevice

            ' The device object goes in as is, and the library's result is returned unchanged.
            Return dco401.UnityToUnity.V20toV401.CConvertDevice.DeviceToV401(_Device)

        End Function

        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="source">元コレクション</param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV401(ByVal source As dos20.Device.CDeviceData) As dos401.Device.CDeviceData

            ' Device data follows the same single-call path.
            Return dco401.UnityToUnity.V20toV401.CConvertDevice.DataDataToV401(source)

        End Function

    End Class
End Namespace
