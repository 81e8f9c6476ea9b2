' Converts IP filtering settings and a filtering address range from the 2.0 model to the 3.4 model
' through the 2.0 to 2.3, 2.3 to 3.0 and 3.0 to 3.4 converters, in that order. ConvertItem hands
' the caller's dest only to the final stage. ConvertList has no destination and simply feeds each
' stage's return value into the next.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject

Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV34.Admin
''' <summary>
''' Members are Shared and stateless. The order is forced because each stage accepts only the type
''' the previous stage returns.
''' </summary>
Public Class CIPFiltering

    ''' <summary>Convert  IP Filtering</summary>
    ''' <param name="source">変換元アイテム</param>
    ''' <param name="dest">変換先アイテム</param>
    ''' <returns>変換先アイテム</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering

        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source

        'Convert 2.0 to 2.3
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
        ' The 2.3 stage gets a Nothing destination, so its returned object, not cTemp23, is passed
        ' on.
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(cSource, cTemp23)

        'Convert 2.3 to 3.0
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        ' Reads cResult23. Up to this point dest has not been passed to any stage, so an exception
        ' here or earlier leaves it as the caller gave it.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(cResult23, cTemp30)

        'Convert 3.0 to 3.4
        Dim cResult34 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem(cResult30, dest)

        'Return
        Return cResult34
    End Function

    ''' <summary>Convert IP Filtering</summary>
    ''' <param name="source">変換元アイテム</param>
    ''' <returns>変換先アイテム</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' No destination objects are involved; each ConvertList stage takes only the previous
        ' stage's result.
        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = source

        'Convert 2.0 to 2.3
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(cSource)

        'Convert 2.3 to 3.0
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(cResult23)

        'Convert 3.0 to 3.4
        Dim cResult34 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(cResult30)
        ' The 3.4 range reaches the caller only through the function result, since this method has
        ' no ByRef parameter.
        Return cResult34


    End Function


End Class
End Namespace
