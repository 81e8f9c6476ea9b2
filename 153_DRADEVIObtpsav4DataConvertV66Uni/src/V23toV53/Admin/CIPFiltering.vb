' Converts the IP filtering setting and its filtering address range from V23 to V53 in two stages.
' The first stage is the V23 to V30 library converter, and the second is the V30 to V53 converter
' in DataConvertV66. The V30 object passed between the stages exists only inside each call.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin

Namespace V23toV53.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' CIPFilteringオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        ' The typed Nothing selects the CIPFiltering form of the call. Because it is an expression
        ' rather than a variable, the ByRef dest slot receives a temporary, and the result is
        ' taken from the return value.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering))

        ' The caller's dest reaches only the V30 to V53 stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(sourceV30, dest)
    End Function
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The range has no destination argument in either stage, so each stage's result is its
        ' return value.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        ' The V53 range is returned as the second stage produces it.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(sourceV30)

    End Function
End Class
End Namespace
