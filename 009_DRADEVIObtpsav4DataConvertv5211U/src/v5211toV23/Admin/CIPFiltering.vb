' Converts IP filtering settings and filtering address ranges from the V5211 data objects to the
' V23 ones by chaining two existing converters. Each call first turns the V5211 object into its
' V30 form, then converts that V30 object to V23. No state is kept between calls, and the V30
' object lives only inside the call.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network

Namespace v5211toV23.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Nothing is given as the first stage's target, so the V30 object comes from its
            ' return value; the caller's dest is used only by the second stage.
            objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(objV30, dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(objV30)

        End Function
    End Class
End Namespace
