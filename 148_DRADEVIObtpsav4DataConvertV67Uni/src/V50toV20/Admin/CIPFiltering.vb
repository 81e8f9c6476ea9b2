' Converts V50 IP filtering settings down to V20 by chaining existing converters: V50 to V30, then
' V30 to V23, then V23 to V20. The intermediate results are new objects, and only the last stage
' receives the caller's destination.
Namespace V50toV20.Admin
    Public Class CIPFiltering
        ''' <summary>単一オブジェクトの変換</summary>
        ''' <param name="source">変換元の単一オブジェクト</param>
        ''' <param name="dest">変換先の単一オブジェクト</param>
        ''' <returns>変換後の単一オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The two earlier stages receive Nothing as their target, so the caller's ByRef dest
            ' is passed only to the final V23 to V20 step.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DataConvertV67.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DataConvertV67.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertList(ByVal sourcelist As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range list goes through the same three stages, each taking the previous
            ' stage's result.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DataConvertV67.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DataConvertV67.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourcelist)))
        End Function


    End Class
End Namespace
