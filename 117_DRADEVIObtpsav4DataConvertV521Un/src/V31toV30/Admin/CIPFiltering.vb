' Converts V31 network IP filtering settings to V30. The two aliases shorten the V31 and V30 data
' object namespaces so the signatures stay readable. Both methods forward directly to the V31
' library's V31toV30 Admin CIPFiltering and return its result unchanged.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V31toV30.Admin
    Public Class CIPFiltering


#Region "Function"
        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換後情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                                           As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' dest is passed on ByRef, so any object the library creates or assigns reaches the
            ' caller's variable as well as the return value.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts only the filtering address range part, again entirely through the library
            ' method.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
#End Region
    End Class
End Namespace
