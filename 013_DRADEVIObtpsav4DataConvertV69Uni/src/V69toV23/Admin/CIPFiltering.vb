' Converts V69 IP filtering settings and filtering address ranges to V23 by way of the V30 form.
' Each method calls the V69toV30 converter, hands its result to the matching V30toV23 converter in
' the v3 library, and returns what that produces.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network


Namespace V69toV23.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV69.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
                                    As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        Dim v30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' Nothing is passed, so the V30 stage builds its own intermediate; the caller's dest is
        ' handed only to the V23 stage.
        v30 = V69toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v30, dest)

    End Function


    Public Shared Function ConvertList( _
                    ByVal sourceList As DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                    As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim v30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        v30 = V69toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v30)

    End Function

End Class
End Namespace
