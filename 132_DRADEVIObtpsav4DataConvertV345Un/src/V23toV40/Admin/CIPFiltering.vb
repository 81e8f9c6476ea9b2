' Converts V23 IP filtering settings and filtering address ranges to V40 by routing each through
' V30. The V23toV30 converter produces an intermediate object, and the V30toV40 converter maps it
' onward, with each result returned as is.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV40.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert CIPFiltering V23 to V40
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' The V30 step received Nothing as its destination, so the caller's dest is used only
            ' in the V30toV40 call below.
            Dim v40Data As DataObjectV40.Device.AdminSetting.Network.CIPFiltering

            ' Convert v30 to v40
            v40Data = V30toV40.Admin.CIPFiltering.ConvertItem(v30Data, dest)

            Return v40Data

        End Function

        ''' <summary>
        ''' Unlike ConvertItem, this takes a single address-range object and has no destination
        ''' parameter. Both conversion steps return their results, which are passed straight
        ''' through.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v30Data As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V23toV30.Admin.CIPFiltering.ConvertList(source)
            Dim v40Data As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV40.Admin.CIPFiltering.ConvertList(v30Data)

            Return v40Data

        End Function
    End Class
End Namespace
