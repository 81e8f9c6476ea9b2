' Converts V41 IP filtering settings to V401. ConvertItem does its work here: it assigns Setting
' directly and rebuilds Services through the UnityToUnity range-list conversion. ConvertList
' forwards to DataConvertV41.UnityToUnity.V41toV401.Admin.CIPFiltering.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter

Namespace V41toV401.Admin
Public Class CIPFiltering

    ' COLDD00242748 2010/03/01 Start
    ''' <summary>
    ''' Item To Item
    ''' </summary>
    ''' <param name="source">source Object</param>
    ''' <param name="dest">destination Object</param>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering

        ' dest must already exist because its properties are set in place. The same instance is
        ' returned, so the ByRef never rebinds the caller's variable.
        dest.Setting = source.Setting
        ' Services receives the object returned by the list conversion, replacing whatever range
        ' list dest held before.
        dest.Services = UnityToUnity.V41toV401.Admin.CIPFiltering.ConvertList(source.Services)

        Return dest
    End Function

    ''' <summary>
    ''' Collection To Collection
    ''' </summary>
    ''' <param name="sourceList">source Object</param>
    ''' <returns>destination object</returns>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.Admin.CIPFiltering.ConvertList(sourceList)
    End Function
    ' COLDD00242748 2010/03/01 End

End Class
End Namespace
