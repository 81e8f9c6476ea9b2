' Passes V4.01-to-V2.3 IP filtering conversions to the CIPFiltering class under
' DataConvertV401.UnityToUnity.V401toV23.Admin. The targets are the DataObjectV23 types in the v2
' namespace, and no state is kept between calls.
#Region "Imports"
Imports CONVERTV23_V401_Admin = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.Admin

#End Region

Namespace V401toV23.Admin

#Region "CIPFiltering"

    ''' <summary>
    ''' Has no fields and only Shared members.
    ''' </summary>
    Public Class CIPFiltering
#Region "ConvertItem"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CIPFiltering.ConvertItem()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CIPFiltering source 変換元
        '            CIPFiltering dest    変換先
        '戻り値　：CIPFiltering  変換後データ
        '例　　　: dist = CIPFiltering.ConvertItem(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef and passed through unchanged. The delegate's result is returned.
            Return CONVERTV23_V401_Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

#End Region

#Region "ConvertList"
        ''' <summary>
        ''' Despite the name, this converts one CFilteringAddressRange into one V2.3
        ''' CFilteringAddressRange.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' All mapping and null handling come from the delegate.
            Return CONVERTV23_V401_Admin.CIPFiltering.ConvertList(sourceList)
        End Function
#End Region

    End Class

#End Region

End Namespace
