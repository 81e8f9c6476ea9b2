' Entry point for converting a whole V40 device, or only its device data, into the V41 form. Both
' shared methods hand their argument to the same-named method of CConvertDevice reached through
' the V41Convert alias and return its result, keeping no state of their own.
Option Strict On
Option Explicit On

Imports V40Object = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V41Object = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V41Convert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41

Namespace V40toV41
    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''     ConvertDevices の概要の説明です。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------
    Public Class CConvertDevice

        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     V40からV41への変換を行う。
        ''' </summary>
        ''' <param name="_Device">変換元データ</param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------
        Public Overloads Shared Function DeviceToV41(ByVal _Device As V40Object.CDevice) As V41Object.CDevice
            ' The whole V40 device goes to the called method in one step, and its V41 device is
            ' returned unchanged.
            Return V41Convert.CConvertDevice.DeviceToV41(_Device)
        End Function

        Public Overloads Shared Function DataDataToV41(ByVal source As V40Object.Device.CDeviceData) As V41Object.Device.CDeviceData

            ' Converts only the device-data part, for callers that do not hold a whole device.
            Return V41Convert.CConvertDevice.DataDataToV41(source)

        End Function

    End Class
End Namespace
