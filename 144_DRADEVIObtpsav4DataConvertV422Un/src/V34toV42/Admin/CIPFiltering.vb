' Passes V34-to-V42 conversion of network IP filtering settings straight through to
' DataConvertV42.UnityToUnity.V34toV42.Admin.CIPFiltering. ConvertItem converts a whole filtering
' setting and ConvertList converts one filtering address range, and each returns the delegate's
' result unchanged.
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4

Namespace V34toV42.Admin
    '----------------------------------------------------------------------
    '  IPFiltering ....
    '----------------------------------------------------------------------
    <ComVisible(False)> _
    Public Class CIPFiltering

        '======================================================================
        '   Convert Item
        '======================================================================
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DataObjectV42.Device.AdminSetting.Network.CIPFiltering
            ' dest is forwarded as received, so whether a new object is created when it is Nothing
            ' depends on the delegate.
            Return DataConvertV42.UnityToUnity.V34toV42.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        '======================================================================
        '   Convert list
        '======================================================================
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite the name, this takes and returns a single CFilteringAddressRange rather than
            ' a collection.
            Return DataConvertV42.UnityToUnity.V34toV42.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class

End Namespace
