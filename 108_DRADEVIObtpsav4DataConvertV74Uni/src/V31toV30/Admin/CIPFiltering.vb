' Converts IP filtering network settings from the V31 model to the V30 model. ConvertItem handles
' the whole filtering object, and ConvertList handles the address range parameter. Both pass their
' arguments to the matching v3 DataConvertV31 UnityToUnity methods and return those results
' unchanged.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' CIPFiltering移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' The source and destination are handed to the v3 converter as given.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' フィルタリングアドレス範囲移送処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Only the address range parameter is converted here, independent of the rest of the
            ' filtering object.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)

        End Function


    End Class
End Namespace
