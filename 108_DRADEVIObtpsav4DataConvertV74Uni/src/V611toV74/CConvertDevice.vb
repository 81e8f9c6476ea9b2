' Builds V74 device objects from device data. DevicetoV74 copies a device's identifying fields
' into a new instance. DataDatatoV74 assembles new V74 device data by handing each section the
' source holds (address book collections, authentication setting, users, tracks) to its own
' converter, and leaves out any section that is missing. The app option and monochrome flag are
' passed through to the user and track converters, and the app option also decides how the
' authentication setting's track type is resolved.
#Region "Imports"

Imports v611Object = DRADEVIO.bt.psa.v4.DataObjectV611
Imports v74Object = DRADEVIO.bt.psa.v4.DataObjectV74
Imports v74Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V611toV74.UserAuth

#End Region

Namespace V611toV74
    Public Class CConvertDevice

        ''' <summary>
        ''' DevicetoV74
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV74(ByVal _Device As v74Object.CDevice) As v74Object.CDevice
            ' Only these six fields are copied into a new instance; every other member keeps
            ' whatever default the new object has.
            Return New v74Object.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function


        ''' <summary>
        ''' DataDatatoV74
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV74(ByVal _DeviceData As v611Object.Device.CDeviceData,
                                              ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                              ByVal IsMonochrome As Boolean) As v74Object.Device.CDeviceData
            Dim mDeviceData74 As New v74Object.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result always has a
            ' non-null Address; Authentication, by contrast, stays unset when the source lacks it.
            mDeviceData74.Address = New v74Object.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    mDeviceData74.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V611toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    mDeviceData74.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V611toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    mDeviceData74.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V611toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                mDeviceData74.Authentication = New v74Object.Device.CAuthentication
                ' IsNeedTrack lets CAuthSetting.ConvertItem turn a "UserSelect" track type into
                ' "OnWithUserAuthentication" when True or "None" when False.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create a fresh object. AuthSetting
                ' itself is not null-checked, so any source Authentication must carry one.
                mDeviceData74.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                ' Each collection is checked on its own; a missing one leaves the destination's
                ' member at its default.
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    mDeviceData74.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V611toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    mDeviceData74.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V611toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return mDeviceData74
        End Function

    End Class
End Namespace
