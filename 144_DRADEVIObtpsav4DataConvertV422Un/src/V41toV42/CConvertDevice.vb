' Top-level V41-to-V42 device converter. It forwards both the whole-device object and its device
' data object unchanged to DataConvertV42.UnityToUnity.V41toV42.CConvertDevice.
Namespace V41toV42

    ''' <summary>
    ''' DataObjectV42にデータをコピーするコンバータです。
    ''' </summary>
    ''' <remarks>DataObjectV41からV42へ機能の追加が行われました。</remarks>
    Public Class CConvertDevice

#Region "変数定義"

#End Region

#Region "プロパティ定義"

#End Region

#Region "コンストラクタ定義"
#End Region

#Region "メソッド定義"

        ''' <summary>
        ''' DeviceをDeviceV42にコピーします。
        ''' </summary>
        ''' <param name="_Device">DataObjectV41</param>
        ''' <returns>DataObjectV42</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV42(ByVal _Device As DataObjectV41.CDevice) As DataObjectV42.CDevice

            ' The result is the V42 device built by the delegated call; this method adds no checks
            ' of its own.
            Return DataConvertV42.UnityToUnity.V41toV42.CConvertDevice.DeviceToV42(_Device)

        End Function

        ''' <summary>
        ''' DeviceDataをDeviceDataV42にコピーします。
        ''' </summary>
        ''' <param name="_DeviceData">DataObjectV41</param>
        ''' <returns>DataObjectV42</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV42(ByVal _DeviceData As DataObjectV41.Device.CDeviceData) As DataObjectV42.Device.CDeviceData

            ' Converts only the device data part, without the surrounding device object.
            Return DataConvertV42.UnityToUnity.V41toV42.CConvertDevice.DataDataToV42(_DeviceData)

        End Function

#End Region

    End Class

End Namespace
