' Converts V2.3 IP filtering settings and filtering address ranges into DataObjectV40 types. Each
' method returns, unchanged, what V4.DataConvertV40.UnityToUnity.V23toV40.Admin.CIPFiltering
' produces for the same arguments. Only the whole-object conversion takes a destination object.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Namespace V23toV40.Admin
''' <summary>IPフィルタリング機能</summary>
''' <remarks></remarks>
Public Class CIPFiltering
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V23用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                                        ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) _
                                                                As DataObjectV40.Device.AdminSetting.Network.CIPFiltering


        ' The caller's dest is passed on by reference, and the delegate's V40 filtering object is
        ' returned as is.
        Return V4.DataConvertV40.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function
    '-------------------------------------------------------------------</ConvertItem>--
    '--<ConvertList>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V23用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                                As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


        ' Built from the source alone, so no object the caller holds is filled in; the V40 range
        ' comes from the delegate.
        Return V4.DataConvertV40.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(source)
    End Function
    '-----------------------------------------------------------------</ConvertList>--
End Class
End Namespace
