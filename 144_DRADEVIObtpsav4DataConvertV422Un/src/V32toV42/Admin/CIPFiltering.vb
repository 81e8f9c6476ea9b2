' Forwards IP filtering conversion from the v3 admin network settings to the v4.2 model to the
' V32toV42 Admin CIPFiltering class under v4.DataConvertV42.UnityToUnity, returning its results
' unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Namespace V32toV42.Admin
    Public Class CIPFiltering


        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                           Optional ByRef dest As DataObjectV42.Device.AdminSetting.Network.CIPFiltering = Nothing) As DataObjectV42.Device.AdminSetting.Network.CIPFiltering
            Return v4.DataConvertV42.UnityToUnity.V32toV42.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Converts a v3 filtering address range into the v4.2 CFilteringAddressRange by
        ''' delegation; this class adds no checks of its own.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            Return v4.DataConvertV42.UnityToUnity.V32toV42.Admin.CIPFiltering.ConvertList(source)
        End Function


    End Class
End Namespace
