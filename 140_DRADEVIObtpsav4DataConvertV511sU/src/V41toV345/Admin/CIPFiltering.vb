Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter
Namespace V41toV345.Admin
    ''' <summary>
    ''' IPFiltering情報の1アイテムCConvertするクラス()
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPFiltering情報の1アイテムCConvertする
        ''' </summary>
        ''' <param name="source">変換前IPFiltering情報インスタンス</param>
        ''' <param name="dest">All含む情報インスタンス</param>
        ''' <returns>変換後IPFiltering情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV345.Device.AdminSetting.Network.CIPFiltering) As DataObjectV345.Device.AdminSetting.Network.CIPFiltering

            ' dest is forwarded ByRef, so any instance the library assigns to it reaches the
            ' caller.
            Return DataConvertV41.UnityToUnity.V41toV345.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' IPFiltering 許可アドレス情報の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="sourceList">入力 IPFiltering:AddressRange List の情報</param>
        ''' <returns>変換後 CFilteringAddressRange List 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V41.CFilteringAddressRange) As V345.CFilteringAddressRange

            ' Converts only the filtering address range, not the whole CIPFiltering. The V41 and
            ' V345 aliases point at the Network.Parameter namespace of each format.
            Return DataConvertV41.UnityToUnity.V41toV345.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class
End Namespace
