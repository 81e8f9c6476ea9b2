' Converts IP filtering settings from the V40 data model to the V34 model. Each call goes straight
' to the matching class under DataConvertV34.UnityToUnity.V40toV34.Admin with the same arguments,
' and that class's result is returned, so the field mapping lives there.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V40toV34.Admin


Public Class CIPFiltering


#Region " ConvertCWeeklyTimerInfo "

    Public Overloads Shared Function ConvertItem( _
                ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As DataObjectV34.Device.AdminSetting.Network.CIPFiltering _
                ) As DataObjectV34.Device.AdminSetting.Network.CIPFiltering

        Return DataConvertV34.UnityToUnity.V40toV34.Admin.CIPFiltering.ConvertItem(source, dest)

    End Function

#End Region



    ''' <summary>
    ''' Converts one filtering address range on its own. No destination is passed in, so the
    ''' returned V34 object comes entirely from the delegate.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DataConvertV34.UnityToUnity.V40toV34.Admin.CIPFiltering.ConvertList(source)
    End Function


End Class
End Namespace
