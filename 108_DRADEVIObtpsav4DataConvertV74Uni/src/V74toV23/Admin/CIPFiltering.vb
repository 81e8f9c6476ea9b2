' Converts V74 IP filtering settings and filtering address ranges to V23 by chaining the
' V74-to-V30 and V30-to-V23 converters, with no mapping of its own.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V74toV23.Admin
Public Class CIPFiltering
    ''' -----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert a item from V74 to V23
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Network.CIPFiltering,
                                       ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

        ' The intermediate V30 object is created anew on each call, because Nothing is passed as
        ' its dest. Only the caller's dest reaches the V23 stage.
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DataConvertV74.UnityToUnity.V74toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The address range goes through both stages in turn, and the result is whatever the V23
        ' stage builds.
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DataConvertV74.UnityToUnity.V74toV30.Admin.CIPFiltering.ConvertList(sourceList))
    End Function
End Class
End Namespace
