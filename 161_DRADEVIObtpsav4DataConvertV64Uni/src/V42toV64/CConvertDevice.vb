' Converts one device's V42 data objects into their V64 counterparts. DevicetoV64 copies identity
' fields onto a fresh V64 device. DataDatatoV64 builds a fresh V64 device data object and hands
' each address and authentication part to the matching converter in the Address and UserAuth
' namespaces. The two functions share no state and can be called in either order. The app option
' reaches only the user converter, and the monochrome flag reaches only the track converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V42toV64
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV64


Namespace V42toV64
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only the six identity fields. Every other V64 member keeps its constructor value.
        ''' </summary>
        Public Shared Function DevicetoV64(ByVal _Device As DataObjectV42.CDevice) As DataObjectV64.CDevice

            Dim oDevice As New DataObjectV64.CDevice


            oDevice.FWVersion = _Device.FWVersion

            oDevice.HostAddress = _Device.HostAddress

            oDevice.MacAddress = _Device.MacAddress

            oDevice.ModelName = _Device.ModelName

            oDevice.SysName = _Device.SysName

            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice

        End Function


        ''' <summary>
        ''' Builds a new V64 device data object from _DeviceData, which must not be Nothing because
        ''' its members are read without a check. Each nested part is handed to its own converter,
        ''' and the result is assigned into the new object.
        ''' </summary>
        Public Shared Function DataDatatoV64(ByVal _DeviceData As DataObjectV42.Device.CDeviceData _
                                                , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                , ByVal IsMonochrome As Boolean) As DataObjectV64.Device.CDeviceData

            Dim oDeviceData As New DataObjectV64.Device.CDeviceData

            ' The Address container is created even when the source has none, so the result always
            ' carries an Address object, whose collections may still hold their constructor
            ' values.
            oDeviceData.Address = New DataObjectV64.Device.CAddress

            ' A collection missing in the source leaves the V64 collection at its constructor
            ' value instead of failing.
            If Not _DeviceData.Address Is Nothing Then

                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Unlike Address, Authentication is created only when the source has one; otherwise it
            ' keeps whatever the V64 constructor gives it.
            If Not _DeviceData.Authentication Is Nothing Then

                oDeviceData.Authentication = New DataObjectV64.Device.CAuthentication

                ' Passing Nothing as dest makes ConvertItem allocate a fresh V64 setting.
                ' AuthSetting itself is not checked here, so a missing V42 AuthSetting fails
                ' inside ConvertItem at its first read of the source.
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' The monochrome flag decides how the track converter derives the string
                    ' function limits of each track setting.
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return oDeviceData

        End Function

    End Class
End Namespace
