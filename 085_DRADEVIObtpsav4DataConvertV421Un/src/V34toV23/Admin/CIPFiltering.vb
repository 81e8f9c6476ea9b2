' Converts IP filtering settings from the V34 model to V23 by running them through the V34-to-V30
' converter and then the V30-to-V23 converter. It keeps no state between calls.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Namespace V34toV23.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
                                       As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        ' パラメータの初期化
        Dim tempValue As DataObjectV34.Device.AdminSetting.Network.CIPFiltering = source
        ' パラメータの初期化
        Dim convValue As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        Dim tmp As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = _
            V34toV30.Admin.CIPFiltering.ConvertItem(tempValue, convValue)
        ' Unlike the weekly timer converter, this method does not create dest when it is Nothing.
        ' It is handed to the V30-to-V23 stage exactly as the caller gave it.
        Return V30toV23.Admin.CIPFiltering.ConvertItem(tmp, dest)
    End Function

    ''' <summary>
    ''' The address range is converted in two steps. The V30 form is kept only long enough to feed
    ''' the second step.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim convData As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V34toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Dim OutV20Data As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV23.Admin.CIPFiltering.ConvertList(convData)
        Return OutV20Data
    End Function
End Class
End Namespace
