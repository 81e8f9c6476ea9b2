' Converts a device record and its data from the V74 object model to the V40 one. DeviceToV40
' copies the device's identifying fields. DataDataToV40 assembles the device data by handing each
' address and authentication collection to its own converter class. The application options supply
' the user-select setting that the authentication converter uses to decide the track type, and the
' whole option object is also passed on to the user converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV40.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV40

    Public Class CConvertDevice
        ''' <summary>
        ''' Builds a new V40 device holding only six identity fields: firmware version, host and MAC
        ''' address, model name, system name and system object id.
        ''' </summary>
        Public Shared Function DeviceToV40(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice

            Dim mdlConvDevice As New DRADEVIO.bt.psa.v4.DataObjectV40.CDevice

            mdlConvDevice.FWVersion = _Device.FWVersion
            mdlConvDevice.HostAddress = _Device.HostAddress
            mdlConvDevice.MacAddress = _Device.MacAddress
            mdlConvDevice.ModelName = _Device.ModelName
            mdlConvDevice.SysName = _Device.SysName
            mdlConvDevice.SysObjectId = _Device.SysObjectId

            Return mdlConvDevice
        End Function

        Public Shared Function DataDataToV40(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData, _
                                               ByVal _AppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData
            ' The result always gets a new Address object, even when the source has none. Its
            ' three collections are filled only for those that exist in the source, so missing
            ' ones stay at whatever the V40 class starts with.
            Dim mdlConvDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData()

            'Address
            mdlConvDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CAddress

            ' AbbrCollection
            If Not (_DeviceData.Address Is Nothing) Then
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                    mdlConvDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV40.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' GroupAbbrCollection
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    mdlConvDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV40.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'ProgramKeyCollection
                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    mdlConvDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV40.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If Not (_DeviceData.Authentication Is Nothing) Then
                ' Authentication is created only when the source has it. AuthSetting is converted
                ' without a null check, so a source Authentication must carry an AuthSetting.
                ' Nothing is passed as dest so that the converter creates a fresh object.
                mdlConvDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.CAuthentication
                ' When the source track type is "UserSelect", True here turns it into tracking
                ' with user authentication and False turns it off, as CAuthSetting.ConvertItem
                ' shows; other track types are unaffected. _AppOption must not be Nothing once
                ' Authentication exists.
                Dim IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                'AuthSetting
                mdlConvDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV40.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                'UserCollection
                If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                    mdlConvDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV40.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'TrackCollection
                If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                    mdlConvDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV40.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return mdlConvDeviceData
        End Function

    End Class
End Namespace
