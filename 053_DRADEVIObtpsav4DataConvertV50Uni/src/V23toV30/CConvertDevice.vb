' Exposes the V23-to-V30 device conversions under this project's V23toV30 namespace, sending each
' call straight to the v3 CConvertDevice.
Imports NSC = DRADEVIO.bt.psa.v2

Namespace V23toV30
    ''' <summary>
    ''' CDevice情報クラス(DataConvertV20to23,V23toV30,V30toV50)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="_Device">Device情報V23</param>
        ''' <returns>Device情報V30</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As NSC.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            ' Forwards the whole V23 device object to the v3 converter and returns its V30 device
            ' unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

        End Function

        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">Device情報V23</param>
        ''' <returns>CDeviceData V30</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' Converts only the device data part, separately from DeviceToV30, by forwarding
            ' source to the v3 DataDataToV30.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function

    End Class
End Namespace
