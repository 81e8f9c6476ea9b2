' Converts V72 device objects into V53 ones. DeviceToV53 copies the device identity fields.
' DataDataToV53 rebuilds the address book and authentication data by handing each part to the
' matching converter in the Address and UserAuth namespaces, passing along the application options
' and the monochrome flag that those converters need.
Namespace V72toV53
    ''' <summary>
    ''' Deviceを変更する場合（v3->v4)、お約束の変換方法を追加する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceの変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV53(ByVal _Device As DataObjectV72.CDevice) As DataObjectV53.CDevice
            ' Six identity values are copied unchanged into a new V53 device, and no other field
            ' is set here.
            Dim vDevice As New DataObjectV53.CDevice
            With vDevice
                'CDeviceは基本的に変更しない.
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return vDevice
        End Function
        ''' <summary>
        ''' CDeviceDataの変換
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV53(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, _
                                             ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            Dim vDeviceData As New DataObjectV53.Device.CDeviceData
            ' An empty V53 address container is always created, even when the source has no
            ' address data, so callers can read Address without a null check; each collection
            ' inside it is converted only when the source collection exists.
            vDeviceData.Address = New DataObjectV53.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    vDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    vDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    vDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has it; otherwise the V53 object keeps
            ' whatever its constructor sets. When it is present, the options object must not be
            ' Nothing, because it is read here and passed to the user and track converters.
            If _DeviceData.Authentication IsNot Nothing Then
                vDeviceData.Authentication = New DataObjectV53.Device.CAuthentication()
                ' BulkFunctionConvertUserSelect decides what a V72 track type of UserSelect turns
                ' into: True gives OnWithUserAuthentication and False gives None.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as the destination makes ConvertItem create a fresh V53 setting;
                ' the source AuthSetting is not checked here and is read directly by ConvertItem.
                vDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    vDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome is used only by the track converter.
                    vDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return vDeviceData
        End Function

    End Class

End Namespace
