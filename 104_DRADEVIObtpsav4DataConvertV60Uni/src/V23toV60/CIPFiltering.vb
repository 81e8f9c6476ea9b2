' Converts IP filtering settings from v2.3 to v6.0 by running them through the V23toV30 Admin
' converter and then the V30toV60 Admin converter. No state is kept between calls.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV60.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V23toV60
    Namespace [Admin]
        Public Class CIPFiltering

#Region "Move Function"

            ''' <summary>
            ''' The v3.0 stage starts from a Nothing destination, and only the v6.0 stage receives
            ''' the caller's dest.
            ''' </summary>
            Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V60.Device.AdminSetting.Network.CIPFiltering) As V60.Device.AdminSetting.Network.CIPFiltering

                Dim oldsource As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
                Dim oldDest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
                Dim oldTarget As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

                oldsource = source
                oldDest = V23toV30.Admin.CIPFiltering.ConvertItem(oldsource, oldTarget)
                Return V30toV60.Admin.CIPFiltering.ConvertItem(oldDest, dest)
            End Function

            ''' <summary>
            ''' Unlike ConvertItem this takes no destination; it converts one filtering address
            ''' range and returns whatever object the V30toV60 stage builds.
            ''' </summary>
            Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                         As V60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

                ' This local holds the v3.0 intermediate, not v2.3 data.
                Dim v23ConvertSetting As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V23toV30.Admin.CIPFiltering.ConvertList(source)
                Dim v60ConvertSetting As V60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV60.Admin.CIPFiltering.ConvertList(v23ConvertSetting)

                Return v60ConvertSetting
            End Function

#End Region

        End Class
    End Namespace
End Namespace
