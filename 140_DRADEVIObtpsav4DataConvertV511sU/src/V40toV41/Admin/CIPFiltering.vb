' Forwards the V40-to-V41 conversion of IP-filtering settings and their address-range parameter to
' the same-named class reached through the V41Admin alias. Each method returns that class's result
' without changing it and keeps no state.
Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports V41Admin = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V40toV41.Admin

Namespace V40toV41.Admin
    Public Class CIPFiltering

#Region " Function "
        ''' <summary>
        ''' オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V40Device.AdminSetting.Network.CIPFiltering, ByRef dest As V41Device.AdminSetting.Network.CIPFiltering) As V41Device.AdminSetting.Network.CIPFiltering

            ' dest is ByRef, so a replacement assigned through it by the called method reaches the
            ' caller's variable.
            Return V41Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' コレクションの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As V40Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V41Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Returns a new V41 address range built by the called method from the V40 range.
            Return V41Admin.CIPFiltering.ConvertList(source)

        End Function

#End Region

    End Class
End Namespace
