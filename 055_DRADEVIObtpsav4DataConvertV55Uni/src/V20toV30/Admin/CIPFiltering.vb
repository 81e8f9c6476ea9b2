Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V20toV30.Admin
    ''' <summary>
    ''' Converts V20 IP filtering data to V30 in two stages through the V23 types.
    ''' </summary>
    Public Class CIPFiltering

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function converts an IP filtering info of V20 to V30.
        ''' </summary>
        ''' <param name="source">[in]An IP filtering info of V2.</param>
        ''' <param name="dest">[out]An IP filtering info of V3.</param>
        ''' <returns>
        '''     <para>Type: Type is mapped Type)</para>
        '''     <list type="bullet">
        '''         <item>Related item name: dest</item>
        '''         <item>Related Type name: Device.AdminSetting.Network.CIPFiltering</item>
        '''     </list>   
        ''' </returns>
        ''' ----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            '------------------------ Use Interface Part ------------------------
            Dim v23Dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' Only the returned V23 object is used downstream. v23Dest serves as the out argument
            ' of the first stage.
            Dim v23Source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, v23Dest)

            ' dest is neither read nor set here. It is handed directly to the second stage.
            Return V23toV30.Admin.CIPFiltering.ConvertItem(v23Source, dest)

        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     IPフィルタリングのアドレス範囲オブジェクトの変換を行う
        ''' </summary>
        ''' <param name="source">[in]An address range of V2.</param>
        ''' ----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Parameter.CFilteringAddressRange
            '------------------------ Use Interface Part ------------------------
            Dim v23Source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)

            ' Address ranges follow the same V20, V23, V30 order as ConvertItem, without a
            ' destination argument.
            Return V23toV30.Admin.CIPFiltering.ConvertList(v23Source)
        End Function

    End Class
End Namespace
