' Converts IP filtering settings from the V4.1 administrator network model to V3.1. ConvertItem
' handles the filtering item given a destination, and ConvertList converts a filtering address
' range. Both forward unchanged to UnityToUnity.V41toV31.Admin.CIPFiltering and return its result.
Namespace V41toV31.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリングアイテムの変換を行う。
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef and handed on as is, so use the returned object as the converted item.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' IPフィルタリングコレクションの変換を行う。
        ''' </summary>
        ''' <param name="sourceList">ConvertSource 変換元データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' This takes and returns a single CFilteringAddressRange object, and no destination
            ' argument is passed in.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class
End Namespace
