' Converts device-level data from the V53 data model into the V51 model by assembling a new V51
' object and calling the per-section converters. DeviceToV51 handles the device identity fields.
' DataDataToV51 handles address-book and authentication data, passing application options down to
' the user, track and auth-setting converters. Each source section is converted only when it is
' present, so the V51 result mirrors which parts the V53 data contained.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Namespace V53toV51
    Public Class CConvertDevice
        ''' <summary>
        ''' Always returns a new V51 CDevice holding the six identity fields copied unchanged from
        ''' the V53 device. No other device members are transferred.
        ''' </summary>
        Public Shared Function DeviceToV51(ByVal _Device As v4.DataObjectV53.CDevice) As v4.DataObjectV51.CDevice
            Dim dest As v4.DataObjectV51.CDevice = New v4.DataObjectV51.CDevice
            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V51 CDeviceData. Address sections are converted individually, skipping any
        ''' that are Nothing. Authentication is converted only when the source has it.
        ''' </summary>
        Public Shared Function DataDataToV51(ByVal _DeviceData As v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV51.Device.CDeviceData
            Dim _DeviceData2 As v4.DataObjectV51.Device.CDeviceData = New v4.DataObjectV51.Device.CDeviceData
            ' The Address container is created unconditionally, so even a source with no Address
            ' yields an empty V51 CAddress rather than Nothing.
            _DeviceData2.Address = New v4.DataObjectV51.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceData2.Address.AbbrCollection = v4.DataConvertV55.UnityToUnity.V53toV51.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceData2.Address.GroupAbbrCollection = v4.DataConvertV55.UnityToUnity.V53toV51.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceData2.Address.ProgramKeyCollection = v4.DataConvertV55.UnityToUnity.V53toV51.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' When the source has no Authentication, this block is skipped and the new CDeviceData
            ' keeps whatever Authentication value its constructor gave it.
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceData2.Authentication = New v4.DataObjectV51.Device.CAuthentication
                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem, where it decides
                ' what a V53 "UserSelect" track type turns into.
                Dim isUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as dest, so ConvertItem creates the V51 CAuthSetting itself.
                ' The source AuthSetting is not checked for Nothing here.
                _DeviceData2.Authentication.AuthSetting = v4.DataConvertV55.UnityToUnity.V53toV51.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceData2.Authentication.UserCollection = v4.DataConvertV55.UnityToUnity.V53toV51.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome is used only by the track conversion. The user conversion
                    ' receives just the application options.
                    _DeviceData2.Authentication.TrackCollection = v4.DataConvertV55.UnityToUnity.V53toV51.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return _DeviceData2
        End Function

    End Class
End Namespace
