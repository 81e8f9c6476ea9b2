' Converts network IP filtering settings from V41 to V42. It does this by forwarding each call
' unchanged to the matching method in DataConvertV42.UnityToUnity.V41toV42.Admin.CIPFiltering, so
' the real conversion rules live in that class.
Namespace V41toV42.Admin

    ''' <summary>
    ''' CIPFiltering.vb
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

#Region "Methods"

        ''' <summary>
        ''' 更新後データに値をコピーする
        ''' </summary>
        ''' <param name="source">更新前データオブジェクト</param>
        ''' <param name="dest">更新後データオブジェクト</param>
        ''' <returns>更新後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DataObjectV42.Device.AdminSetting.Network.CIPFiltering

            ' dest is ByRef here and in the callee, so a destination created by the callee is
            ' visible to the caller as well as through the return value.
            Return DataConvertV42.UnityToUnity.V41toV42.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' アドレスをコピーする
        ''' </summary>
        ''' <param name="sourceList">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Converts only the filtering address range parameter, separately from the full item.
            Return DataConvertV42.UnityToUnity.V41toV42.Admin.CIPFiltering.ConvertList(sourceList)

        End Function

#End Region

    End Class

End Namespace
