' Converts V23 network IP-filtering settings to V30 by delegating to the CIPFiltering converter in
' the V30 data-convert library. One method handles the whole filtering object and the other a
' single address range; both return the library's result untouched.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DataObjectV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V23toV30.Admin
    Public Class CIPFiltering


        ''' <summary>
        ''' CIPFilteringインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前CIPFilteringインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CIPFilteringインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CIPFilteringインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.CIPFiltering, _
                                          ByRef dest As DataObjectV30.CIPFiltering) As DataObjectV30.CIPFiltering

            ' The ByRef dest is forwarded, so whatever object the library assigns or fills is what
            ' the caller holds afterwards.
            ConvertItem = DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        '''CFilteringAddressRangeインスタンスオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換前CFilteringAddressRangeインスタンスオブジェクト(V2)</param>
        ''' <returns>変換後CFilteringAddressRangeインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV23Param.CFilteringAddressRange) As DataObjectV30Param.CFilteringAddressRange

            ' Takes only a source and no destination, so the returned range is whatever the
            ' library produces.
            ConvertList = DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class
End Namespace
