' Converts the V401 network CIPFiltering setting and its address-range parameter to V322. Both
' calls are forwarded to DataConvertV401.UnityToUnity.V401toV322.Admin.CIPFiltering.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V401toV322.Admin
    ''' <summary>
    ''' V4.0.1 ==> V3.2.2 (※文字列リストが存在)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' dest is ByRef, so the delegated method may reassign the caller's variable as well as
        ''' return a result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering,
                                                  ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            Return (DataConvertV401.UnityToUnity.V401toV322.Admin.CIPFiltering.ConvertItem(source, dest))
        End Function
        ''' <summary>
        ''' Despite the List name, the argument and the result are single CFilteringAddressRange
        ''' objects, forwarded unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return (DataConvertV401.UnityToUnity.V401toV322.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace
