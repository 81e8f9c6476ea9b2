' Converts IP filtering settings from the V53 data objects to the V20 ones through three chained
' converters: V53 to V30, V30 to V23, and the V23-to-V20 converter from the DataConvertV23
' library. ConvertItem carries the whole filtering object along this path, and ConvertList a
' CFilteringAddressRange. Nothing is mapped field by field here.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ConvV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V53toV20.Admin
  Public Class CIPFiltering
    ''' ************************************************************************************************
    ''' <summary>
    '''   個別情報生成処理 
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">生成先</param>
    ''' <returns>生成されたインスタンス</returns>
    ''' ************************************************************************************************
    Public Shared Function ConvertItem(ByVal source As V53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V20.Device.AdminSetting.Network.CIPFiltering) As V20.Device.AdminSetting.Network.CIPFiltering
      'v23
      Dim dest_v23 As V23.Device.AdminSetting.Network.CIPFiltering = Nothing

      ' Both intermediate steps get Nothing as dest and create temporary objects; the caller's
      ' dest is handed only to the last step, whose result is returned.
      dest_v23 = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)

      Return ConvV23.V23toV20.Admin.CIPFiltering.ConvertItem(dest_v23, dest)

    End Function

    ''' ************************************************************************************************
    ''' <summary>
    '''   個別情報生成処理 
    ''' </summary>
    ''' <param name="sourceList">元データ</param>
    ''' <returns>生成されたインスタンス</returns>
    ''' ************************************************************************************************
    Public Shared Function ConvertList(ByVal sourceList As V53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      'v23
      Dim destlist_v23 As V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing

      ' The address range follows the same V53-to-V30 and V30-to-V23 path, and the V23-to-V20 step
      ' yields the returned V20 range.
      destlist_v23 = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList))

      Return ConvV23.V23toV20.Admin.CIPFiltering.ConvertList(destlist_v23)
    End Function
  End Class
End Namespace
