' Converts IP filtering settings and their address-range parameter from DataObjectV23 to
' DataObjectV40. Each method first produces the DataObjectV30 form with
' V23toV30.Admin.CIPFiltering, then converts that with V30toV40.Admin.CIPFiltering. The two
' methods are independent and share no state.
Namespace V23toV40.Admin

    '5.11
    '5.2.3
    ' '* Class for Convert
    ' * [4.0.0.0]  '13/07/09
    Public Class CIPFiltering

        '4.0.0
#Region "ConvertItem "

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering

            ' The caller's dest is withheld from this first hop and given only to the V40 step
            ' below.
            Dim dciM3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            Dim dciM4_0 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering = V30toV40.Admin.CIPFiltering.ConvertItem(dciM3_0, dest)

            Return dciM4_0

        End Function

#End Region

#Region "ConvertList"

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' ConvertList takes no destination, so each call returns whatever object the two hops
            ' produce for one CFilteringAddressRange.
            Dim dciM3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V23toV30.Admin.CIPFiltering.ConvertList(source)

            Dim dciM4_0 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV40.Admin.CIPFiltering.ConvertList(dciM3_0)

            Return dciM4_0

        End Function

#End Region
    End Class  ' End Class 
End Namespace
