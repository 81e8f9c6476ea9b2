' Converts IP filtering settings from V23 to V41 by routing each object through V30. The V23toV30
' converter in v3.DataConvertV30 runs first, and its output feeds the V30toV41 converter. Both
' methods are Shared, keep no state and return the second stage's result.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace V23toV41.Admin
Public Class CIPFiltering

#Region " Conver  "


    ''' <summary>
    ''' CIPFiltering を返します
    ''' </summary>
    ''' <param name="source">変換元のオブジェクト</param>
    ''' <param name="dest">変換先のオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering

        Dim work As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        ' Nothing as destination means no existing V30 object is supplied to this stage.
        work = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

        Dim result As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering = Nothing
        ' The caller's dest is handed to this second stage only; the first stage was given
        ' Nothing.
        result = v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CIPFiltering.ConvertItem(work, dest)

        Return result

    End Function


    ''' <summary>
    ''' CFilteringAddressRange を返します
    ''' </summary>
    ''' <param name="source">変換元のオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' There is no dest parameter, so the V41 address range returned is whatever the V30toV41
        ' ConvertList builds from the intermediate V30 range; nothing from the caller is reused.
        Dim work As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
        work = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        Dim result As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
        result = v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CIPFiltering.ConvertList(work)


        Return result

    End Function

#End Region

End Class
End Namespace
