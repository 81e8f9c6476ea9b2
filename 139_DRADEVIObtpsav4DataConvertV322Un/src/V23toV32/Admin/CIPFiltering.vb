' Converts V2.3 IP filtering settings and their filtering address ranges into V3.2 types. Each
' method returns, unchanged, what the V3.DataConvertV32.UnityToUnity.V23toV32.Admin.CIPFiltering
' method of the same name produces. The whole-object conversion takes a destination object, while
' the address-range conversion builds its result from the source alone.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Namespace V23toV32.Admin
''' <summary>IPフィルタリング機能</summary>
''' <remarks></remarks>
Public Class CIPFiltering
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.X⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                                        ByRef dest As V3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) _
                                                                As V3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering


        ' dest is ByRef and is passed on to the delegate as is. The V3.2 filtering object it
        ' returns is the result.
        Return V3.DataConvertV32.UnityToUnity.V23toV32.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function
    '-------------------------------------------------------------------</ConvertItem>--
    '--<ConvertList>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.X⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                                As V3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


        ' Only the source range is given, so no object the caller holds is filled in. The V3.2
        ' range comes entirely from the delegate.
        Return V3.DataConvertV32.UnityToUnity.V23toV32.Admin.CIPFiltering.ConvertList(source)
    End Function
    '-----------------------------------------------------------------</ConvertList>--
End Class
End Namespace
