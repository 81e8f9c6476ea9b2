' Converts a V3.2 IP filtering setting, and its filtering address range, into V2.3 network
' admin-setting objects. Each call is forwarded to
' DataConvertV32.UnityToUnity.V32toV23.Admin.CIPFiltering, and nothing is kept between calls.
Imports V32Network = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports V23Network = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports ConvertV32Admin = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.Admin
Namespace V32toV23.Admin
Public Class CIPFiltering

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    ''' <param name="source">変換元のデータ</param>
    ''' <param name="dest">V23に変換するデータ</param>
    Public Shared Function ConvertItem(ByVal source As V32Network.CIPFiltering, ByRef dest As V23Network.CIPFiltering) As V23Network.CIPFiltering

        ' dest is passed on by reference, so a replacement object made by the delegate can reach
        ' the caller.
        Return ConvertV32Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    Public Shared Function ConvertList(ByVal sourceList As V32Network.Parameter.CFilteringAddressRange) As V23Network.Parameter.CFilteringAddressRange

        ' sourceList is a single CFilteringAddressRange object rather than a collection type, and
        ' the converted range from the delegate is returned as is.
        Return ConvertV32Admin.CIPFiltering.ConvertList(sourceList)

    End Function

End Class
End Namespace
