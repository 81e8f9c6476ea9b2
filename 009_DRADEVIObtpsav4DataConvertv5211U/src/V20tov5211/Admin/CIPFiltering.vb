' Converts IP filtering settings and their address ranges from the version 2 admin network model
' to the version 5211 model. Each value passes through the 2-to-2.3, 2.3-to-3.0 and 3.0-to-5211
' library converters in turn, nested so that each stage consumes the previous stage's result.
Imports V2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V4Device = DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports V3Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V2DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports V3DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V4DataConvertv5211 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity


Namespace V20tov5211.Admin
  ''' <summary>
  ''' CIP Filtering (IP制限設定) のデータ変換クラス
  ''' </summary>
  Public Class CIPFiltering

    ''' <summary>
    ''' CIP Filtering (IP制限設定) を生成する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As V2Device.AdminSetting.Network.CIPFiltering, ByRef dest As V4Device.AdminSetting.Network.CIPFiltering) As V4Device.AdminSetting.Network.CIPFiltering
      ' Only the last stage is given dest. The first two get Nothing, so their results serve only
      ' as input to the next stage.
      Return _
        V4DataConvertv5211.V30tov5211.Admin.CIPFiltering.ConvertItem(
          V3DataConvertV30.V23toV30.Admin.CIPFiltering.ConvertItem(
          V2DataConvertV23.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' アドレス範囲を変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    Public Shared Function ConvertList(ByVal source As V2Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V4Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      ' ConvertList takes no destination object at any stage. Each converter returns the range
      ' object that the next stage consumes.
      Return V4DataConvertv5211.V30tov5211.Admin.CIPFiltering.ConvertList(
        V3DataConvertV30.V23toV30.Admin.CIPFiltering.ConvertList(V2DataConvertV23.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function

  End Class
End Namespace
