' Builds V613 device objects from existing data. DevicetoV613 makes a new V613 device carrying six
' identity fields of the given device. DataDatatoV613 assembles the V613 device data by handing
' each V61 sub-collection that is present to the address and user-authentication converters. Parts
' that are Nothing in the source are skipped, so the matching V613 members keep whatever the new
' objects hold by default.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V61toV613.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V61toV613.UserAuth

Namespace V61toV613
    Public Class CConvertDevice

        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV613.CDevice) As DataObjectV613.CDevice

            ' This is always a new object, and only the six fields below are copied, so no other
            ' member of the input device is carried over.
            Dim _DeviceV613 As New DataObjectV613.CDevice()


            '_Device
            With _DeviceV613
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With


            Return _DeviceV613

        End Function
        Public Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV61.Device.CDeviceData, _
                                              ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData

            Dim _DeviceDataV613 As New DataObjectV613.Device.CDeviceData()


            '_DeviceData
            _DeviceDataV613.Address = New DataObjectV613.Device.CAddress()
            ' Address on the result is created before this check, so it exists even when the
            ' source has no address data; each collection is converted only when present.
            If Not (_DeviceData.Address Is Nothing) Then
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                    _DeviceDataV613.Address.AbbrCollection = DataConvertV613.UnityToUnity.V61toV613.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    _DeviceDataV613.Address.GroupAbbrCollection = DataConvertV613.UnityToUnity.V61toV613.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    _DeviceDataV613.Address.ProgramKeyCollection = DataConvertV613.UnityToUnity.V61toV613.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If Not (_DeviceData.Authentication Is Nothing) Then
                _DeviceDataV613.Authentication = New DataObjectV613.Device.CAuthentication()
                ' _AppOption must be non-null whenever authentication data exists. Its
                ' BulkFunctionConvertUserSelect flag decides how CAuthSetting resolves a
                ' UserSelect track type. The user converter receives the whole option object plus
                ' the monochrome flag.
                Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                With _DeviceDataV613.Authentication

                    ' Nothing is passed as dest, so ConvertItem creates a new V613 auth setting.
                    ' Unlike the collections, AuthSetting is not null-checked, so the source must
                    ' carry one.
                    .AuthSetting = DataConvertV613.UnityToUnity.V61toV613.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)
                    If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                        _DeviceDataV613.Authentication.UserCollection = DataConvertV613.UnityToUnity.V61toV613.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If
                    If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                        ' Tracks receive only the monochrome flag, not the application options.
                        _DeviceDataV613.Authentication.TrackCollection = DataConvertV613.UnityToUnity.V61toV613.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If

            Return _DeviceDataV613

        End Function
    End Class
End Namespace
