' Converts a complete V3.2 device object, or only its device data, to V3.1 by delegating to the
' methods of the same name on the library's V32toV31.CConvertDevice.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device


Namespace V32toV31
    ''' <summary>
    ''' ２つのデータオブジェクト間でデータのやり取りを実行する、ユーティリティクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' ２つのデータオブジェクト間でデバイス情報 アイテムコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="_Device">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV31(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
            ' This class and the library class share a name, so the full path is needed. A bare
            ' CConvertDevice.DeviceToV31 would call this method again.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(_Device)
        End Function
        ''' <summary>
        ''' ２つのデータオブジェクト間でデバイスデータ アイテムコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="_DeviceData">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV31(ByVal _DeviceData As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
            ' Forwards device data as is. DataDataToV31 must keep the library's exact name for
            ' this call to bind.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(_DeviceData)
        End Function

    End Class
End Namespace
