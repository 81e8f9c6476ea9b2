' Converts network IP filtering settings and their address ranges from V30 objects to V20 objects.
' Each value goes first through the V30-to-V23 converter and then through the V23-to-V20
' converter, and the second result is returned. No state is kept between calls.
Namespace V30toV20.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' ?f?[?^?A?C?e?????ꏄ??
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' The caller's ByRef dest is given only to the V23-to-V20 step, while the V30-to-V23
            ' step gets Nothing.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(sourceV23, dest)

        End Function

        ''' <summary>
        ''' ?f?[?^?A?C?e??????ϊ?(??)
        ''' </summary>
        ''' <param name="sourceList">??l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address range takes the same V30 to V23 to V20 path with no destination
            ' argument, and the returned value is whatever the V23-to-V20 ConvertList returns.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(sourceV23)

        End Function

    End Class

End Namespace
