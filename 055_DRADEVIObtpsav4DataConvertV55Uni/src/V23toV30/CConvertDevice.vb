Namespace V23toV30
''' <summary>
''' Device-level entry points for V23 to V30. Both methods forward to DataConvertV30.CConvertDevice
''' and add no logic of their own.
''' </summary>
Public Class CConvertDevice

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  デバイスデータ V23 から V30 に変換する.
    ''' </summary>
    ''' <param name="_Device">デバイスデータクラス V23</param>
    ''' <returns>デバイスデータクラス V30</returns>
    ''' <remarks>
    ''' <para>Histroy:</para>
    ''' <specialNotes>
    ''' </specialNotes>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

        ' Converts the device object only. Its data part is converted separately through
        ' DataDataToV30.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  デバイスデータ　デバイスデータ部クラス　V23 から V30 に変換する.
    ''' </summary>
    ''' <param name="source">デバイスデータ　データ部クラス V23</param>
    ''' <returns>デバイスデータ　データ部クラス V30</returns>
    ''' <remarks>
    ''' <para>Histroy:</para>
    ''' <specialNotes>
    ''' </specialNotes>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

        ' Converts the data part only. Unlike the V53 version, it needs no app option or
        ' monochrome flag.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

    End Function

End Class
End Namespace
