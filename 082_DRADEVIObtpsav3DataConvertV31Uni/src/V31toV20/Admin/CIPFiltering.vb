' Converts IP filtering settings and address-range lists from the V31 model to the V20 model by
' passing them through the V31-to-V30, V30-to-V23 and V23-to-V20 converters in turn and returning
' the last stage's result. This import makes the bare CFilteringAddressRange parameter name the
' V31 type.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter

Namespace V31toV20.Admin
    Public Class CIPFiltering

#Region "IPフィルタリング"

#Region "静的メソッド"

        ''' <summary>
        ''' IPフィルタリングの変換を行います。
        ''' </summary>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate stages get Nothing and build new objects, and dest reaches only the
            ' final stage.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DataConvertV31.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' IPフィルタリングコレクションの変換を行います。
        ''' </summary>
        ''' <param name="sourceList">IPフィルタリングコレクション</param>
        ''' <returns>IPフィルタリングコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address-range list goes through the same three stages, each stage's output
            ' becoming the next one's input.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DataConvertV31.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)))
        End Function

#End Region

#End Region
    End Class
End Namespace
