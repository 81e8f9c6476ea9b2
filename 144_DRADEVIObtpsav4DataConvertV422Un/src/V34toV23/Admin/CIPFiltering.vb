' Converts V34 IP filtering settings and their filtering address ranges down to the V23 model
' through an intermediate V30 step, using the V34-to-V30 and V30-to-V23 converters of
' DataConvertV422. The class holds no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network

Namespace V34toV23.Admin

    Public Class CIPFiltering
        Public Shared Function ConvertItem( _
                 ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                 ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
             ) _
             As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            Dim sourceTemp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

            ' destInternal is still Nothing, so the first stage has no existing V30 object to
            ' fill, and its return value is what goes to the second stage.
            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.Admin.CIPFiltering.ConvertItem(sourceTemp, destInternal)
            ' dest goes to the final stage as given, even when it is Nothing. Unlike the weekly
            ' timer converter, nothing here allocates a V23 object first.
            destTemp = DataConvertV422.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(sourceInternal, dest)

            Return destTemp

        End Function

        ''' <summary>
        ''' Despite the name, the argument and the result are single CFilteringAddressRange values,
        ''' converted from V34 to V30 to V23 in two calls.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            intermediate = DataConvertV422.UnityToUnity.V34toV30.Admin.CIPFiltering.ConvertList(sourceList)
            destList = DataConvertV422.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(intermediate)

            Return destList

        End Function

    End Class

End Namespace
