' Converts IP filtering settings from v2 to the DataObjectV53 model through the V20toV23, V23toV30
' and V30toV53 converters. It handles either a whole CIPFiltering item or just its address range
' parameter, with each stage working from the previous stage's return value.
Namespace V20toV53.Admin
  Public Class CIPFiltering
#Region " public ConvertItem "
    ''' <summary>
    ''' 情報変換 
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    ''' <remarks>ver2->ver4変換</remarks>
    ''' 
    Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
       ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering


      ' The inner stages get Nothing as destination. The caller's dest is passed only to V30toV53,
      ' and the value returned is whatever that stage returns.
      Return DataConvertV60.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem( _
               DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                 DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                 Nothing _
               ), _
               dest _
             )

    End Function
#End Region

#Region " public ConvertList "
    ''' <summary>
    ''' IPフィルタリングの リスト全体を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks>v2->v4</remarks>
    Public Shared Function ConvertList( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
       ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      ' Address ranges take no destination at any stage, so each stage works only from the
      ' previous stage's return value.
      Return DataConvertV60.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList( _
               DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                 DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source) _
               ) _
              )

    End Function
#End Region
  End Class
End Namespace
