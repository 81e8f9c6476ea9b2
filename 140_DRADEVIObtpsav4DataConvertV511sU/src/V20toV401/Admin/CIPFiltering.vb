' Converts IP-filtering settings and address-range lists from the v2 model to V401. Each
' conversion is a single call to the V20toV401 CIPFiltering converter of the DataConvertV401
' library, so no V23 or V30 intermediate objects are built here. The class keeps no state, and
' both methods return the converter's result without inspecting it.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V20toV401.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' IPフィルタリング項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <returns>更新後IPフィルタリング項目</returns>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment
        ''' --------------------------------------------------------------------
        ''' 001    2012-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef and passed straight through, so the caller sees any object the
            ' converter assigns to it. The returned item, which may be Nothing, is given back
            ' unchanged.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertItem(source, dest)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' IPフィルタリング項目（addressrangelist）
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertList(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address-range list takes no destination, and the converter's result is returned
            ' as is, with no check for Nothing.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertList(source)
            '戻り値
            Return result
        End Function

    End Class
End Namespace
