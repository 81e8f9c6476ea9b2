' Forwards V23 IP-filtering conversions to the v3 library's V23toV30.Admin.CIPFiltering, returning
' its results unchanged.
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V23toV30.Admin
#Region " CIPFiltering "

    ''' <summary>
    ''' CIPFilteringクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' 指定されたCIPFilteringオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering,
                             ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                             ) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' The whole filtering object and the caller's ByRef dest go to the library converter,
            ' with no extra handling here.
            ConvertItem = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCFilteringAddressRangeオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                             ) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts one address-range parameter with no destination argument, so the library
            ' result is the only output.
            ConvertList = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        End Function

    End Class

#End Region

End Namespace
