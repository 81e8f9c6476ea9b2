' Converts V20 network IP filtering settings to V53 form by running them through the V20-to-V23,
' V23-to-V30 and V30-to-V53 converters in turn, both for the whole filtering setting and for a
' single address range.
Namespace V20toV53.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' The intermediate steps get Nothing as destination; dest is passed by reference only to
        ''' the V30-to-V53 step, whose result is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            '90M
            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(obj, dest)

        End Function

        ''' <summary>
        ''' Takes one address range and returns one; unlike ConvertItem no destination argument
        ''' appears at any step, each call only maps its input to the next version.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            '90M
            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))

            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(obj)

        End Function
     
    End Class
End Namespace
