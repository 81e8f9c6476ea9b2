' Converts a whole V2.3 device record, or just its data part, into V4.0 form. Unlike the section
' converters beside it, both methods make one direct call into the DataConvertV40 namespace's
' V23toV40 converter instead of stepping through V3.0. They return that result unchanged.
Imports DRADEVIO.bt.psa.v4.DataConvertV34
Imports DRADEVIO.bt.psa.v4.DataConvertV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V23toV40
    ''' <summary>
    ''' 装置情報変換
    ''' </summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' 装置情報デバイスのマージ/更新  V.2.3-->V.4.0
        ''' </summary>
        ''' <param name="_Device">装置型</param>
        ''' <returns>セットした装置型</returns>
        Public Shared Function DeviceToV40(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV40.CDevice
            Dim retDevice As v4.DataObjectV40.CDevice

            retDevice = v4.DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DeviceToV40(_Device)

            Return retDevice
        End Function


        ''' <summary>
        ''' Data部を変換 
        ''' </summary>
        ''' <param name="source">V23の装置情報</param>
        ''' <returns>V40の装置情報のData</returns>
        Public Shared Function DataDataToV40(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v4.DataObjectV40.Device.CDeviceData
            Dim dest As v4.DataObjectV40.Device.CDeviceData
            ' Nothing is added around the delegated call, so null handling and field mapping for
            ' the data part are decided entirely by the DataConvertV40 converter.
            dest = v4.DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(source)
            Return dest
        End Function

    End Class

End Namespace
