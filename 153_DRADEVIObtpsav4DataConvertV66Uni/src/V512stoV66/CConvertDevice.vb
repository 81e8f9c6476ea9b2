' Converts V512s device identity and device data into new V66 objects. DevicetoV66 copies six
' identity fields into a fresh V66 device. DataDatatoV66 builds new device data that always has an
' Address object, then fills each address collection through the matching V512stoV66 converter
' when the source collection exists. Authentication is converted only when the source has one.
' oAppOption and IsMonochrome are passed straight through to the user and track converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V512stoV66
    Public Class CConvertDevice

        ''' <summary>
        ''' Returns a new object on each call. _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV66.CDevice            'Device

            Dim _deviceV66 As New DataObjectV66.CDevice

            _deviceV66.FWVersion = _Device.FWVersion
            _deviceV66.HostAddress = _Device.HostAddress
            _deviceV66.MacAddress = _Device.MacAddress
            _deviceV66.ModelName = _Device.ModelName
            _deviceV66.SysName = _Device.SysName
            _deviceV66.SysObjectId = _Device.SysObjectId

            Return _deviceV66

        End Function


        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData            'DeviceData

            Dim _deviceDataV32 As New DataObjectV66.Device.CDeviceData

            ' Address is created even when the source has none, so the result always has a
            ' non-Nothing Address. Collections that are not converted keep their V66 defaults.
            _deviceDataV32.Address = New DataObjectV66.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _deviceDataV32.Address.AbbrCollection = DataConvertV66.UnityToUnity.V512stoV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _deviceDataV32.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V512stoV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _deviceDataV32.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V512stoV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' When the source has no Authentication, the result's Authentication keeps its V66
            ' default.
            If _DeviceData.Authentication IsNot Nothing Then

                _deviceDataV32.Authentication = New DataObjectV66.Device.CAuthentication

                ' Passing Nothing as dest makes ConvertItem create a new CAuthSetting. The source
                ' AuthSetting is not checked here, and ConvertItem reads its members directly, so
                ' it must not be Nothing.
                _deviceDataV32.Authentication.AuthSetting = DataConvertV66.UnityToUnity.V512stoV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'Add by V6 Start
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption is used only by this user collection conversion.
                    _deviceDataV32.Authentication.UserCollection = DataConvertV66.UnityToUnity.V512stoV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' IsMonochrome is used only by this track collection conversion.
                    _deviceDataV32.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V512stoV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
                'Add by V6 End

            End If

            Return _deviceDataV32

        End Function


    End Class
End Namespace
