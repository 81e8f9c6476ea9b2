' Converts IP filtering settings and their filtering address ranges from V4.2 to V2.3. Each value
' goes through the V4.2-to-V3.0 converter and then the V3.0-to-V2.3 converter.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V42toV23.Admin
Public Class CIPFiltering

#Region " ConvertItem "

    ''' <summary>
    ''' CIPFiltering のコピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先</returns>
    ''' <remarks>
    ''' Ver4.1
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        With source
            ' Nothing is passed as the V3.0 destination, so the intermediate object is left to
            ' that converter; only the final stage receives the ByRef dest.
            Dim sourceV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DataConvertV42.UnityToUnity.V42toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(sourceV30, dest)
        End With
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The address range list takes the same two steps, with no destination argument at either
        ' stage.
        Dim sourceListV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV42.UnityToUnity.V42toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceListV30)
    End Function

#End Region


End Class

End Namespace
