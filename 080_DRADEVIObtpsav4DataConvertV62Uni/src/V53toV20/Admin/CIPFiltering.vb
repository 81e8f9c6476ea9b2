' Converts V53 IP filtering settings to the V20 form by passing them through the V53-to-V30,
' V30-to-V23 and V23-to-V20 converters in turn. ConvertItem gives the first two stages Nothing as
' target and hands the caller's dest only to the last stage. ConvertList chains the same three
' stages for a single CFilteringAddressRange and returns the final stage's result.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports V20 = DRADEVIO.bt.psa.v2
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V62 = DRADEVIO.bt.psa.v4.DataConvertV62
Namespace V53toV20.Admin
    ''' <summary>
    ''' No field is mapped here, so how each value ends up in V20 is decided entirely by the three
    ''' stage converters this class calls.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' CIPFilteringのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V53.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As V20.DataObject.Device.AdminSetting.Network.CIPFiltering) As V20.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' V53 -> V30 -> V23 -> V20
            Return V20.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                    V62.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                     V62.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                    Nothing), dest)

        End Function

        ''' <summary>
        ''' CList(Of CFilteringAddressRange)のコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <returns>コピーしたList</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As V20.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' V53 -> V30 -> V23 -> V20
            Return V20.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                    V62.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                     V62.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)))

        End Function

    End Class
End Namespace
