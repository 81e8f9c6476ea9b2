' Forwards V31-to-V30 IP filtering conversion to the same-named methods of the v3 DataConvertV31
' library. Every argument passes through unchanged and the library's result is returned, so null
' handling and creation of dest follow that library.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Admin
    ''' <summary>
    ''' CIPFiltering
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' CIPFilteringの変換処理
        ''' </summary>
        ''' <param name="source">変換元CIPFiltering</param>
        ''' <param name="dest">変換先CIPFiltering</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			' dest is handed to the library as received, with no check or allocation here.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)
		End Function

        ''' <summary>
        ''' コンバート処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes and returns a CFilteringAddressRange, delegating to the library's ConvertList
            ' with no extra processing.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
        End Function 'ConvertList
	End Class
End Namespace
