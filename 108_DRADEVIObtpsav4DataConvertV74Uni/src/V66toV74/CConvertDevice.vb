' Builds V74 device objects from device data. DevicetoV74 copies six identifying fields of a
' device into a new instance. DataDatatoV74 builds a V74 CDeviceData and hands each address and
' authentication part to its own converter class, passing the application options and the
' monochrome flag down to the user and track converters.
Option Strict On

Namespace V66toV74
    Public Class CConvertDevice


        ''' <summary>
        ''' Returns a new object, not the argument. Only these six members are carried over;
        ''' anything else stays as the new instance was constructed.
        ''' </summary>
        Public Shared Function DevicetoV74(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice
            Return New DRADEVIO.bt.psa.v4.DataObjectV74.CDevice With {.FWVersion = _Device.FWVersion, _
                                                             .HostAddress = _Device.HostAddress, _
                                                             .MacAddress = _Device.MacAddress, _
                                                             .ModelName = _Device.ModelName, _
                                                            .SysName = _Device.SysName, _
                                                              .SysObjectId = _Device.SysObjectId}

        End Function


        Public Shared Function DataDatatoV74(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData

            Dim _DeviceData74 As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData

            ' Address is created even when the source has none, so the result always carries an
            ' Address. Each of its three collections is converted only when the source collection
            ' is not Nothing.
            _DeviceData74.Address = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then _DeviceData74.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V66toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then _DeviceData74.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V66toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then _DeviceData74.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V66toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            ' Without source authentication data, Authentication is not assigned and stays as the
            ' new CDeviceData left it.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceData74.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CAuthentication
                ' Passing Nothing as dest makes the converter create a fresh V74 AuthSetting.
                ' BulkFunctionConvertUserSelect becomes IsNeedTrack, which decides how a
                ' UserSelect track type is resolved.
                _DeviceData74.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V66toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then _DeviceData74.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V66toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then _DeviceData74.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V66toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
            Return _DeviceData74
        End Function

    End Class

End Namespace
