' Converts a whole v2 device, or only its device data, to v4.0. It does this by handing each call
' in one step to the V20toV40 CConvertDevice of the DataConvertV40 library, rather than chaining
' the stages here as the other V20toV40 classes do.
Imports dos20 = DRADEVIO.bt.psa.v2.DataObject
Imports dos20v = DRADEVIO.bt.psa.v2.DataObjectV20
Imports dos23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports dos30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports dos41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports dos40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports dco20 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports dco40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V20toV40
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
        Public Shared Function DeviceToV40(ByVal _Device As dos20.CDevice) As dos40.CDevice

            ' The device object is passed in as is, and the library's result is returned
            ' unchanged.
            Return dco40.UnityToUnity.V20toV40.CConvertDevice.DeviceToV40(_Device)

        End Function

        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="source">元コレクション</param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV40(ByVal source As dos20.Device.CDeviceData) As dos40.Device.CDeviceData

            ' Device data takes the same single-call route, with nothing added or checked here.
            Return dco40.UnityToUnity.V20toV40.CConvertDevice.DataDataToV40(source)

        End Function

    End Class
End Namespace
