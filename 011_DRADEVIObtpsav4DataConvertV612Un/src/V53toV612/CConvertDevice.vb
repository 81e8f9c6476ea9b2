' Turns a V53 device record and its data into V612 objects. DevicetoV612 builds a new device
' holding only the identity fields. DataDatatoV612 builds a new device-data object and fills its
' address and authentication sections by delegating each collection to its own converter, skipping
' any source section or collection that is Nothing. The app option and the monochrome flag are
' passed through to the user and track converters, and one option chooses how
' CAuthSetting.ConvertItem resolves a user-select track mode.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV612
    Public Class CConvertDevice
        ''' <summary>
        ''' Only FWVersion, HostAddress, MacAddress, ModelName, SysName and SysObjectId are copied.
        ''' Every other member of the new V612 device keeps whatever the constructor gives it.
        ''' </summary>
        Public Shared Function DevicetoV612(ByVal _Device As bt.psa.v4.DataObjectV53.CDevice) As bt.psa.v4.DataObjectV612.CDevice
            Dim _BulkDevice As bt.psa.v4.DataObjectV612.CDevice
            _BulkDevice = New bt.psa.v4.DataObjectV612.CDevice
            _BulkDevice.FWVersion = _Device.FWVersion
            _BulkDevice.HostAddress = _Device.HostAddress
            _BulkDevice.MacAddress = _Device.MacAddress
            _BulkDevice.ModelName = _Device.ModelName
            _BulkDevice.SysName = _Device.SysName
            _BulkDevice.SysObjectId = _Device.SysObjectId
            Return _BulkDevice
        End Function

        ''' <summary>
        ''' Returns a fresh object on each call and never changes _DeviceData. _DeviceData and
        ''' _AppOption are read without Nothing checks.
        ''' </summary>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As bt.psa.v4.DataObjectV53.Device.CDeviceData,
                                              ByVal _AppOption As CAppOption,
                                              ByVal IsMonochrome As Boolean) As CDeviceData
            Dim _BulkDeviceData As CDeviceData
            _BulkDeviceData = New CDeviceData

            '●1.Address
            _BulkDeviceData.Address = New CAddress
            ' The result always gets a new CAddress, even when the source has no address data.
            ' Authentication, by contrast, is only assigned when the source has it.
            If Not _DeviceData.Address Is Nothing Then
                'Abbreviation
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _BulkDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'Address Book Group
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _BulkDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'Programme
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _BulkDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            '●6.Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                _BulkDeviceData.Authentication = New CAuthentication

                'AuthSetting
                Dim _BoolUser As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing makes ConvertItem create a new setting. Unlike the collections
                ' below, AuthSetting is not checked for Nothing before it is converted.
                _BulkDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _BoolUser)

                'UserAuth
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _BulkDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'Track
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _BulkDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _BulkDeviceData
        End Function
    End Class
End Namespace
