' Converts IP-filtering network settings from the V23 model to the V322 model by running the
' V23toV40 converter first and feeding its V40 result to the V40toV322 converter. Both the whole
' filtering object and a single address-range entry use this two-hop route, and the class keeps no
' state.
Imports V2 = DRADEVIO.bt.psa.v2

Namespace V23toV322.Admin
''' <summary>
''' V23#CIPFilteringからV322#CIPFilteringへの変換
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' V23#CIPFilteringからV322#CIPFilteringへの変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト(V23、Unity)</param>
    ''' <param name="dest">変換先オブジェクト(V322)</param>
    ''' <returns>変換先オブジェクト(V322)</returns>
    Public Shared Function ConvertItem( _
        ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As V4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As V4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering

        ' The first hop gets Nothing as its destination, so the intermediate V40 object is created
        ' and discarded inside this expression; only dest is seen by the caller.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem( _
                V4.DataConvertV42.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                dest)

    End Function


    ''' <summary>
    ''' V23#CFilteringAddressRangeからV322#CFilteringAddressRangeへの変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト(V23、Unity)</param>
    ''' <returns>変換先オブジェクト(V322)</returns>
    Public Shared Function ConvertList( _
        ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Despite its name, ConvertList takes and returns a single address-range object, not a
        ' collection.
        Dim convertPermanent As V4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The inner V23toV40 call takes no destination argument, so each call produces a new
        ' intermediate and a new V322 range.
        convertPermanent = V4.DataConvertV42.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList( _
           V4.DataConvertV42.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(source))

        Return convertPermanent

    End Function

End Class
End Namespace
