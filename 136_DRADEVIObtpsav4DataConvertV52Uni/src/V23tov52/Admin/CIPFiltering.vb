' Converts the host administrator's IP-filtering settings from V23 to V52 by chaining the
' V23-to-V30 converter into the V30-to-V52 converter. ConvertItem handles the whole filtering
' object and ConvertList handles a single address range. Both are stateless and independent of
' each other.
Namespace V23tov52.Admin
    ''' <summary>
    ''' ホスト管理者設定IPフィルタリングを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' ホスト管理者設定IPフィルタリングをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = source
            Dim tmpIPFiltering As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering
            ' Left as Nothing so the V23-to-V30 stage has no existing object to fill; its return
            ' value is what is carried on.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

            tmpIPFiltering = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(d, tmpParam)
            ' dest goes to the V52 stage as passed in, and the result of that stage is returned
            ' directly.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Admin.CIPFiltering.ConvertItem(tmpIPFiltering, dest)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' IP範囲アドレス（始まり～終わり）9(089)
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Unlike ConvertItem, this method takes no destination object: each stage builds and
            ' returns its own range object, and the V52 one is returned.
            Dim tmpIPFiltering As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Admin.CIPFiltering.ConvertList(tmpIPFiltering)

            Return (ReturnList)
        End Function
    End Class
End Namespace
