' Converts IP filtering settings from the v2.3 object model to v4.2 by delegating to the
' same-named methods of the v4 class V23toV42.Admin.CIPFiltering and returning their results
' untouched. ConvertItem takes a caller-supplied target, while ConvertList builds its address
' range result from the source alone; no state is shared.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV42.Common


Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV42.Admin
Public Class CIPFiltering
#Region "アイテム変換"
    ''' <summary>
    ''' IPFiteringアイテム変換
    ''' </summary>
    ''' <param name="source">移行元IPFiltering</param>
    ''' <param name="dest">移行先IPFiltering</param>
    ''' <returns>移行先IPFiltering</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering

        ' dest is ByRef, so the caller's variable ends up holding the same object that is
        ' returned.
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.Admin.CIPFiltering.ConvertItem(source, dest)
        Return dest
    End Function
#End Region

#Region "CFilteringAddressRange変換"
    ''' <summary>
    ''' CFilteringの変換
    ''' </summary>
    ''' <param name="source">移行元CFilteringAddressRange</param>
    ''' <returns>移行先CFilteringAddressRange</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Despite the name, the argument is one address range object, not a collection; the
        ' delegated result is returned as is.
        dest = v4.DataConvertV42.UnityToUnity.V23toV42.Admin.CIPFiltering.ConvertList(source)

        Return dest
    End Function
#End Region
End Class
End Namespace
