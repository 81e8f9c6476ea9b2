' Converts V3.0 device data and device management information to V2.0 with a single call each to
' the DataConvertV30 package's V30toV20 converter. Unlike the setting converters alongside it,
' this file has no V2.3 stage in between.
Namespace V30toV20

    Public Class CConvertDevice

        'デバイスクラスを他のバージョンのデバイスクラスへコンバート

        #Region "データタブ"

        ''' <summary>
        ''' デバイスデータタブのバージョン3.0クラスをバージョン2.0クラスへコンバート
        ''' </summary>
        ''' <param name="source">コンバート前のバージョン3.0クラス</param>
        ''' <returns>コンバート後のバージョン2.0クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' All device data-tab content is converted by the DataConvertV30 converter; this
            ' method adds no steps.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
        End Function

        #End Region 'データ

#Region "機器管理情報タブ"

        ''' <summary>
        ''' バージョン3.0のデバイスクラスから、バージョン2.0の機器管理情報クラスへコンバート
        ''' </summary>
        ''' <param name="_Device">バージョン3.0のデバイスクラス</param>
        ''' <returns>バージョン2.0の機器管理情報クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' The whole V3.0 device object is passed on, and that converter's V2.0 device is
            ' returned as is.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
        End Function

#End Region '機器管理情報タブ


    End Class

End Namespace
