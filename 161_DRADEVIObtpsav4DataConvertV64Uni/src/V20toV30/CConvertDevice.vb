Namespace V20toV30
    ''' <summary>
    ''' CDeviceからCDevice(Ver2→Ver3)に変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' 　ＣＤｅｖｉｃｅクラスを含めオプションなど基本情報をV30に変換する
        ''' 　接続情報
        ''' 　ObjDevice.Authenticate
        ''' 　ObjDevice.UserInfo
        ''' 　ObjDevice.TrackInfo
        ''' 　ＣＳＶ抽出対象
        ''' 　ObjDevice.Address.
        ''' 　ObjDevice.BoxInfomation
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As V2.DataObject.CDevice) As V3.DataObjectV30.CDevice

            ' The whole device conversion is delegated to the V3.0 library's V2.0 to V3.0
            ' converter. This method adds no logic, so behaviour changes belong there.
            Return V3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)

        End Function


        ''' <summary>
        ''' データをV3.0にコンバートする
        ''' </summary>
        ''' <param name="source">コンバート対象クラス</param>
        ''' <returns>変換後クラス(CDeviceData)</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As V2.DataObject.Device.CDeviceData) As V3.DataObjectV30.Device.CDeviceData
            ' Device data conversion is likewise delegated unchanged to the V3.0 library's
            ' converter.
            Return V3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
        End Function

    End Class

End Namespace
