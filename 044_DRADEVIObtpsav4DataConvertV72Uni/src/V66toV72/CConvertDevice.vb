' Converts V66 device objects into V72 ones. DevicetoV72 copies six identity fields of a device
' that is already V72 into a new instance. DataDatatoV72 builds a fresh V72 device-data tree and
' passes each address-book and authentication section to its own V66toV72 converter. It only
' converts a section whose source collection exists, so missing sections keep whatever the new V72
' objects hold.
Option Strict On

Namespace V66toV72
    Public Class CConvertDevice


        ''' <summary>
        ''' Copy v72 CDevice to a new v72 CDevice
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV72.CDevice) As DataObjectV72.CDevice
            ' Only these six properties are carried over; every other member of the new CDevice
            ' keeps its constructor value.
            Return New DataObjectV72.CDevice With {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' Convert v66 CDeviceData to v72 CDeviceData
        ''' This convert is convert all content from v66 CDeviceData
        ''' </summary>
        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData

            Dim _DeviceDatatoV72 As New DataObjectV72.Device.CDeviceData

            'Convert address
            _DeviceDatatoV72.Address = New DataObjectV72.Device.CAddress

            ' Address is assigned above without any condition, so the result holds an empty V72
            ' address even when the source has none. Each address book is converted only if its
            ' source collection exists.
            If _DeviceData.Address IsNot Nothing Then

                'Convert address book
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDatatoV72.Address.AbbrCollection = V66toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'Convert group address book
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDatatoV72.Address.GroupAbbrCollection = V66toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'Convert program key
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDatatoV72.Address.ProgramKeyCollection = V66toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            'Convert authentication
            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is created only when the source has one; otherwise the V72 object
                ' keeps its default Authentication.
                _DeviceDatatoV72.Authentication = New DataObjectV72.Device.CAuthentication
                ' The app option's bulk user-select flag decides how a V66 UserSelect track mode
                ' is resolved inside CAuthSetting.ConvertItem. ConvertItem receives Nothing as its
                ' destination, so it creates the setting. The source AuthSetting must be present,
                ' because it is passed on without a check.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                'Convert authentication setting
                _DeviceDatatoV72.Authentication.AuthSetting = V66toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                'Convert USER collection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users receive both the app option and IsMonochrome, while tracks receive
                    ' only IsMonochrome.
                    _DeviceDatatoV72.Authentication.UserCollection = V66toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'Convert TRACK collection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDatatoV72.Authentication.TrackCollection = V66toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceDatatoV72
        End Function

    End Class
End Namespace
