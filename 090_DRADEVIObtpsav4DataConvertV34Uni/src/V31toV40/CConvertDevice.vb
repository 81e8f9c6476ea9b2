' Converts a V3.1 device object, or its settings-file data, to the V4.0 form. Each call is handed
' straight to the matching method of DataConvertV40.UnityToUnity.V31toV40.CConvertDevice, and that
' result is returned unchanged.
Namespace V31toV40

    ''' <summary>
    ''' ユニティ版(V3.1)からユニティ版(V4.0)への変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>Device変換</summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011.09.06  U135対応
        ''' </history>
        Public Shared Function DeviceToV40(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV40.CDevice

            ' No conversion work is done here; callers in this namespace reach the shared
            ' converter through this wrapper.
            Return DataConvertV40.UnityToUnity.V31toV40.CConvertDevice.DeviceToV40(_Device)

        End Function

#Region "設定ファイル変換"

        ''' <summary>
        '''     Deviceのデータ(設定ファイル関連)をV40に変換する
        ''' </summary>
        ''' <param name="source">変換するデータを格納しているDeviceオブジェクト。略(v3.DataObjectV31.Device.CDeviceData)</param>
        ''' <returns>変換されたデータを格納しているDeviceオブジェクト(v4.DataObjectV40.Device.CDeviceData)</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV40(ByVal source As v3.DataObjectV31.Device.CDeviceData) _
            As v4.DataObjectV40.Device.CDeviceData

            ' Same pass-through as DeviceToV40, for the settings-file part of the device data.
            Return DataConvertV40.UnityToUnity.V31toV40.CConvertDevice.DataDataToV40(source)

        End Function

#End Region


    End Class


End Namespace
