'------------------------------------------------------------------------------------------------------
'   IPFilteringのデータを変換する。
'------------------------------------------------------------------------------------------------------
'［呼び出し先］
'    --
'------------------------------------------------------------------------------------------------------
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace V20toV30.Admin
''' <summary>
''' Upgrades IP filtering settings from V20 to V30 in two steps, passing through the V23 object
''' model by way of the V20toV23 and V23toV30 converters.
''' </summary>
Public Class CIPFiltering

#Region "Method"

    ''' <summary>
    ''' dest is handed by reference to the V23toV30 step, and that step's result is returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        '' V20のデータオブジェクトをV23にアップグレード
        Dim sourceConvertV23 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source
        ' The V23 intermediate starts as Nothing, takes the value returned by the first step, and
        ' is then the input of the second step.
        Dim destConvertV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
        destConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(sourceConvertV23, destConvertV23)

        '' V23のデータオブジェクトをV30にアップグレード
        Return V23toV30.Admin.CIPFiltering.ConvertItem(destConvertV23, dest)

    End Function

    ''' <summary>
    ''' Converts an address-range list by the same chain but without a dest argument. Each step's
    ''' return value feeds the next, and the V30 range is what the caller gets.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        '' V20のデータオブジェクトをV23にアップグレード
        Dim sourceConvertV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        sourceConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)

        '' V23のデータオブジェクトをV30にアップグレード
        Return V23toV30.Admin.CIPFiltering.ConvertList(sourceConvertV23)

    End Function

#End Region

End Class
End Namespace
