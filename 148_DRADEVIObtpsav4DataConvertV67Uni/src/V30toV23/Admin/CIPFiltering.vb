Option Strict Off
Option Explicit On
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV23.Admin
    ''' <summary>
    ''' V30-to-V23 front for IP filtering. All mapping is done by the V30 conversion library.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert CIPFiltering from V30 to V23
        ''' </summary>
        ''' <param name="source">Item IPfiltering type v30</param>
        ''' <param name="dest">Item IPfiltering type v23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' Unlike the weekly timer front, dest is not created here when it is Nothing; it is
            ' handed on exactly as received.
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert List CFilteringAddressRange from V30 to V23
        ''' </summary>
        ''' <param name="sourceList">List Item CFilteringAddressRange type V30</param>
        ''' <returns>Item CFilteringAddressRange type V23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite the name, one address range goes in and one comes out.
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class
End Namespace
