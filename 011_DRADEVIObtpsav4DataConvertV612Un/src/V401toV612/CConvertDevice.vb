' Converts device identity and device data from the V401 object model into new V612 objects.
' DevicetoV612 copies the identity fields. DataDatatoV612 delegates the address book parts and the
' authentication parts to the per-type converters in the Address and UserAuth namespaces, skipping
' each part the source lacks. Both functions build and return new objects rather than altering
' their input.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V401toV612.Address

#End Region

Namespace V401toV612

    Public Class CConvertDevice

#Region "Private Const Member"

#End Region

#Region "Public Function"
        ''' <summary>
        ''' Always returns a new device, and only the six identity fields shown are carried over.
        ''' </summary>
        Public Shared Function DevicetoV612(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice
            Dim retDevice As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice

            retDevice = New DRADEVIO.bt.psa.v4.DataObjectV612.CDevice

            retDevice.FWVersion = _Device.FWVersion
            retDevice.HostAddress = _Device.HostAddress
            retDevice.MacAddress = _Device.MacAddress
            retDevice.ModelName = _Device.ModelName
            retDevice.SysName = _Device.SysName
            retDevice.SysObjectId = _Device.SysObjectId

            Return retDevice
        End Function

        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV401.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV612.Device.CDeviceData

            Dim retDeviceData As DataObjectV612.Device.CDeviceData

            retDeviceData = New DataObjectV612.Device.CDeviceData

            With retDeviceData

                ' Address is created even when the source has none, so the result always has a
                ' non-null Address. Each of its collections stays unset when the matching source
                ' collection is Nothing.
                .Address = New DataObjectV612.Device.CAddress
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        .Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        .Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        .Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                ' Unlike Address, Authentication is only created when the source has one;
                ' otherwise it is left as the new CDeviceData holds it.
                If Not _DeviceData.Authentication Is Nothing Then
                    .Authentication = New DataObjectV612.Device.CAuthentication

                    ' Nothing is passed as dest, so ConvertItem builds a fresh setting.
                    ' AuthSetting is not null-checked, so it must exist whenever Authentication
                    ' does.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' Only the user conversion receives the application options; the other
                        ' converters take just their source collection.
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End If


            End With

            Return retDeviceData

        End Function


#End Region

    End Class

End Namespace
