' Builds V322 device objects from V53 ones. DeviceToV322 copies identity fields, and
' DataDataToV322 hands each V53 address and authentication collection that is not Nothing to its
' per-type converter, passing the application options to the authentication converters.
Option Strict On
Namespace V53toV322

    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity properties are carried over; every other member keeps the value
        ''' the new V322 CDevice starts with.
        ''' </summary>
        Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            Dim DeviceV322 As New DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            DeviceV322.FWVersion = _Device.FWVersion
            DeviceV322.HostAddress = _Device.HostAddress
            DeviceV322.MacAddress = _Device.MacAddress
            DeviceV322.ModelName = _Device.ModelName
            DeviceV322.SysName = _Device.SysName
            DeviceV322.SysObjectId = _Device.SysObjectId
            Return DeviceV322
        End Function

        Public Shared Function DataDataToV322(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Dim DeviceDataV322 As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData

            ' Address is always created, so the result has an Address even when the source has
            ' none. Each of its collections stays unset when the matching source collection is
            ' Nothing.
            DeviceDataV322.Address = New DataObjectV322.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    ' Abbr entries go through CreateCollection, which drops entries whose send
                    ' mode is NotRegistered or None, so this collection can be shorter than the
                    ' source.
                    DeviceDataV322.Address.AbbrCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV322.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DeviceDataV322.Address.GroupAbbrCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV322.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DeviceDataV322.Address.ProgramKeyCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV322.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has one.
            If Not _DeviceData.Authentication Is Nothing Then
                DeviceDataV322.Authentication = New DataObjectV322.Device.CAuthentication
                ' The option flag is read only when authentication data exists, and it becomes the
                ' third argument of the settings conversion.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                DeviceDataV322.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV322.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The user converter receives the whole options object, not only the flag read
                    ' above.
                    DeviceDataV322.Authentication.UserCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV322.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DeviceDataV322.Authentication.TrackCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV322.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return DeviceDataV322
        End Function

    End Class

End Namespace
