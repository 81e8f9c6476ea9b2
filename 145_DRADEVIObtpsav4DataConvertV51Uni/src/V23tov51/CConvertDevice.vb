' Converts v2.3 device objects to v5.1 in two ways. DeviceTov51 builds the v5.1 CDevice directly
' by copying identity fields, with no v3.0 step. DataDataTov51 sends the device data through the
' v2.3 to v3.0 converter and then the v3.0 to v5.1 converter, which is also given the device
' option object. The methods share no state.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV51


Namespace V23tov51


#Region " CConvertDevice (デバイス到達用設定) "
    '**************************************************
    '*
    '*	CLASS	:CConvertDevice
    '*	内容	:デバイス到達用設定情報クラス
    '*
    '**************************************************
    Public Class CConvertDevice
#Region "共通"

        '************************************************************
        '	プロジェクト：	V51DB PSAライブラリー
        '	ファイル名	：	/CommonData/CConvertDevice.vb
        '	概要		：	デバイス到達用設定情報クラス
        '	作成日		：	2008/02/25
        '************************************************************

        ''' <summary>
        ''' デバイス到達用設定変換
        ''' </summary>
        ''' <param name="_Device">PCS(v2.3)の旧デバイスクラス</param>
        ''' <returns>CDevice</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceTov51(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV51.CDevice
            ' Only the six fields below are copied; every other member of the new CDevice keeps
            ' whatever its constructor sets. A Nothing _Device fails with a NullReferenceException
            ' on the first field read.
            Dim dvc As New v4.DataObjectV51.CDevice

            dvc.FWVersion = _Device.FWVersion
            dvc.HostAddress = _Device.HostAddress
            dvc.MacAddress = _Device.MacAddress
            dvc.ModelName = _Device.ModelName
            dvc.SysName = _Device.SysName
            dvc.SysObjectId = _Device.SysObjectId

            Return dvc

        End Function

#End Region

#Region "デバイス情報"

        ''' <summary>
        ''' デバイス情報データ変換
        ''' </summary>
        ''' <param name="source">対象オブジェクト</param>
        ''' <param name="oAppOption">対象の複合機性能パラメーター</param>
        ''' <returns>V51にデータコンバートされたデバイス情報データクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataTov51(ByVal source As v2.DataObjectV23.Device.CDeviceData _
                                       , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV51.Device.CDeviceData
            Dim v30obj As v3.DataObjectV30.Device.CDeviceData = New v3.DataObjectV30.Device.CDeviceData()
            ' The v2.3 to v3.0 step takes no option object. oAppOption reaches only the v5.1 step,
            ' so any option-dependent handling in this chain happens there.
            v30obj = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            Dim v51obj As v4.DataObjectV51.Device.CDeviceData = v4.DataConvertV51.UnityToUnity.V30tov51.CConvertDevice.DataDataTov51(v30obj, oAppOption)

            Return v51obj
        End Function

#End Region

    End Class
#End Region
End Namespace
