' Converts IP filtering settings, and a single filtering address range, from the v3 V30 network
' admin model to the v2 V23 model. Each call goes to the same-named method of V30toV23 Admin
' CIPFiltering in v3 DataConvertV30 UnityToUnity, and its result is returned unchanged.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V30toV23.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' IPFilteringをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">Noneでない場合はLOSTする</param>
        ''' <returns>コピー先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' CFilteringAddressRangeを新規作成
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <returns>CFilteringAddressRange</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Unlike ConvertItem, no destination is passed in, so the returned range is whatever
            ' object the called method supplies.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)

        End Function

    End Class
End Namespace
