' Converts V50 device objects to the V20 model. DeviceToV20 copies identity fields directly, while
' DataDataToV20 passes device data through the V50-to-V30, V30-to-V23 and V23-to-V20 converters in
' turn.
Namespace V50toV20
    ''' <summary>デバイスデータアクセス情報新旧変換定義クラス</summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice


        ''' <summary>
        ''' 新データマネージャのクラス定義をもとに旧VERのインスタンスを作成します。
        ''' </summary>
        ''' <param name="_Device">デバイスマネージャのデータインスタンス</param>
        ''' <returns>Ver.2の新データマネージャのデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

            ' A new V20 device is always created, and only the six fields below are carried over.
            Dim OldObj As New DRADEVIO.bt.psa.v2.DataObject.CDevice

            With OldObj
                ' _Device must not be Nothing, because its fields are read directly.
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return OldObj

        End Function


        ''' <summary>
        ''' 新データマネージャのクラス定義をもとに旧VERのインスタンスを作成します。
        ''' </summary>
        ''' <param name="source">Ver.5のデータインスタンス</param>
        ''' <returns>Ver.2の新データマネージャのデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DataObjectV50.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

            Dim strCVerObj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            ' oAppOption is passed only to this first stage. The V30-to-V23 and V23-to-V20 calls
            ' take no options.
            strCVerObj = V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)

            ' The inner call yields the V23 data, which the outer call turns into the V20 result.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V30toV23.CConvertDevice.DataDataToV23(strCVerObj))

        End Function

    End Class

End Namespace
