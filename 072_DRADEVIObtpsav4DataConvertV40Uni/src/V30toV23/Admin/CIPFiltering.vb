' Forwards the V30 to V23 IP filtering conversion, for a whole setting or for one address range,
' to the V30toV23 Admin CIPFiltering class of the v3 DataConvertV30 converter. Both methods pass
' their arguments straight through and return the forwarded result.
Namespace V30toV23.Admin


    ''' <summary>
    ''' C3000データクラスへの変換処理を行うクラス
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' オブジェクトが無かった場合は生成してから変換します。
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As _
                                           DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering


            ' No Nothing check on dest is made here, so creating a missing object is left to the
            ' forwarded method.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class

End Namespace
