' Converts a V3.2 IP filtering setting, and its filtering address range, into V3.0 network
' admin-setting objects. Each call is forwarded to
' DataConvertV32.UnityToUnity.V32toV30.Admin.CIPFiltering, and no state is kept.
Imports V30Network = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports V32Network = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports ConvertV32Admin = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.Admin
Namespace V32toV30.Admin

Public Class CIPFiltering

    ''' <summary>
    ''' V3.0への変換
    ''' </summary>
    ''' <param name="source">変換元のデータ</param>
    ''' <param name="dest">V3.0に変換するデータ</param>
    Public Shared Function ConvertItem(ByVal source As V32Network.CIPFiltering, ByRef dest As V30Network.CIPFiltering) As V30Network.CIPFiltering

        ' dest goes on by reference, so if the delegate assigns a new object through a ByRef
        ' parameter, the caller's variable gets it too.
        ConvertItem = ConvertV32Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' V3.0への変換
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    Public Shared Function ConvertList(ByVal sourceList As V32Network.Parameter.CFilteringAddressRange) As V30Network.Parameter.CFilteringAddressRange

        ' sourceList is one CFilteringAddressRange object, not a collection, and the delegate's
        ' converted range is returned unchanged.
        ConvertList = ConvertV32Admin.CIPFiltering.ConvertList(sourceList)

    End Function
End Class
End Namespace
