' Assembles V51 device data from V53 device data by handing each address book and authentication
' part to its own converter. The result always carries a V51 address container, which stays empty
' when the source has none. Authentication stays unset unless the source has one. Each collection
' is converted only when it is present in the source.
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V2 = DRADEVIO.bt.psa.v2

Namespace V53toV51
Partial Public Class CConvertDevice
    Public Shared Function DataDataToV51(ByVal _DeviceData As V53.Device.CDeviceData, ByVal _AppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V51.Device.CDeviceData
        Dim DeviceData As New V51.Device.CDeviceData
        DeviceData.Address = New V51.Device.CAddress
        Dim bNeedTrack As Boolean
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        If _DeviceData.Authentication IsNot Nothing Then
            DeviceData.Authentication = New V51.Device.CAuthentication
            ' This option decides how CAuthSetting.ConvertItem resolves a source track type of
            ' "UserSelect": True gives "OnWithUserAuthentication", False gives "None". The app
            ' option is read only on this path.
            bNeedTrack = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem create a fresh V51 setting.
            DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
        End If
        Return DeviceData
    End Function
End Class
End Namespace
