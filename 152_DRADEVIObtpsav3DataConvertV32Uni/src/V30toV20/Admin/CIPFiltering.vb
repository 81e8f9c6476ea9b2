Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV23.Admin
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV20.Admin
    ''' <summary>
    ''' IPフィルタリング変換クラスです。
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' アイテムの内容を変換します。
        ''' </summary>
        ''' <param name="source">変換前オブジェクト（コピー元）</param>
        ''' <param name="dest">変換後オブジェクト（コピー先）</param>
        ''' <returns>dest引数で渡したオブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                                                     , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' V30⇒V23
            Dim V23Temp As V23.Device.AdminSetting.Network.CIPFiltering = _
                    V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)

            ' V23⇒V20
            Return V23toV20.Admin.CIPFiltering.ConvertItem(V23Temp, dest)

        End Function

        ''' <summary>
        ''' 変換前アイテムの内容を、変換後インスタンスのアイテムに変換します。
        ''' </summary>
        ''' <param name="sourceList">変換前コレクション（コピー元）</param>
        ''' <returns>変換後コレクション（コピー先）</returns>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' V30⇒V23
            Dim V23Temp As V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                    V30toV23.Admin.CIPFiltering.ConvertList(sourceList)

            ' V23⇒V20
            Return V23toV20.Admin.CIPFiltering.ConvertList(V23Temp)
        End Function

    End Class

End Namespace
