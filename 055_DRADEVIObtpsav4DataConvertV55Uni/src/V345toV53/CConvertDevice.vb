' Converts a device and its stored data from the V345 object model to the V53 one. DevicetoV53
' copies the identifying fields into a new device. DataDatatoV53 builds new device data and
' delegates each address and authentication part to its own converter class. The app option
' reaches only the user converter, and the monochrome flag reaches only the track converter.
Namespace V345toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new object; _Device must not be Nothing because its fields are read
        ''' directly.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV345.CDevice) As DataObjectV53.CDevice
            Dim objDevice As New DataObjectV53.CDevice()
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        Public Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV345.Device.CDeviceData, _
                                             ByVal _AppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim objDeviceData As New DataObjectV53.Device.CDeviceData

            '1.Converting Address
            objDeviceData.Address = New DataObjectV53.Device.CAddress
            ' Address is created even when the source has none, so the result never has a Nothing
            ' Address. Each collection is converted only when the source holds one; otherwise it
            ' keeps whatever the new CAddress starts with.
            If (_DeviceData.Address IsNot Nothing) Then

                'Abbr
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    objDeviceData.Address.AbbrCollection = DataConvertV55.UnityToUnity.V345toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'Group
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    objDeviceData.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V345toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'Program Key
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    objDeviceData.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V345toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If


            End If

            '2.Converting Authentication
            If (_DeviceData.Authentication IsNot Nothing) Then

                ' Unlike Address, Authentication is created only when the source has one.
                ' AuthSetting is then converted with Nothing as destination, so
                ' CAuthSetting.ConvertItem builds a new object. It is read without a check, so the
                ' source authentication must carry one.
                objDeviceData.Authentication = New DataObjectV53.Device.CAuthentication

                'AuthSetting
                objDeviceData.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V345toV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'User Auth
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    objDeviceData.Authentication.UserCollection = DataConvertV55.UnityToUnity.V345toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'Group Auth
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    ' A missing user or track collection is left as the new CAuthentication has
                    ' it.
                    objDeviceData.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V345toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If


            End If

            Return objDeviceData
        End Function
    End Class
End Namespace
