' Converts IP filtering settings from V20 to V53 by passing them through the V20→V23, V23→V30 and
' V30→V53 converters in that order. ConvertItem handles the whole filtering object and forwards
' the caller's destination only to the last stage. ConvertList does the same for a single
' address-range object and has no destination parameter. Neither method keeps state.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter


Namespace V20toV53.Admin
    '''-----------------------------------------------------
    ''' <summary>
    ''' IPフィルタリングデータV20→V53変換クラス
    ''' </summary>
    '''-----------------------------------------------------
    Public Class CIPFiltering

        '''-----------------------------------------------------
        ''' <summary>
        ''' IPアドレスレンジテーブルの変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            ' V30 form of the filtering settings, built from the source alone.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Both intermediate stages receive Nothing as destination.
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            ' dest reaches only the V30→V53 converter, and its result is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(dest30, dest)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' IPアドレスレンジ設定(List)の変換
        ''' </summary>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' V30 form of the address range.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination object is given at any stage; each converter takes only the previous
            ' stage's result.
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            ' Returns the V53 address range built by the final stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(dest30)
        End Function

    End Class

End Namespace
