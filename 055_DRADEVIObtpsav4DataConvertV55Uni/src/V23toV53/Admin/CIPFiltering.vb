' Converts IP filtering settings and their address ranges from V23 to V53 by chaining the
' V23-to-V30 converter into the V30-to-V53 converter. The V30 objects exist only as intermediates
' inside each call and are never exposed to the caller.
Namespace V23toV53.Admin
Public Class CIPFiltering
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     CIPフィルタリング V23 を V53 に変換する.
    ''' </summary>
    ''' <param name="source">変換元データクラス V23</param>
    ''' <param name="dest">変換先データクラス V53</param>
    ''' <returns>CIPFilteringクラス</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        ' The V30 step gets Nothing as its destination. The caller's dest is therefore used only
        ' by the V53 step, where it is passed by reference.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     CIPフィルタリング アドレス範囲 V23 を V53 に変換する.
    ''' </summary>
    ''' <param name="source">変換元データクラス V23</param>
    ''' <returns>CFilteringAddressRangeクラス</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The range is converted to V30 and held in a local so the second stage can take it.
        ' Neither stage takes a destination object.
        Dim objV30Range As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        ' The V53 range returned here is whatever the V30-to-V53 converter builds from the V30
        ' intermediate.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(objV30Range)
    End Function

End Class
End Namespace
