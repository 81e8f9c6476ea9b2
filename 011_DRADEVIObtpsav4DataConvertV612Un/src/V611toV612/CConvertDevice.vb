' Builds V612 device objects from source data. DevicetoV612 copies six identity fields into a new
' V612 CDevice. DataDatatoV612 assembles V612 device data from the V611 address book and
' authentication parts, handing each collection to its own converter. The AppOption and
' IsMonochrome arguments are forwarded to the user, track and auth-setting converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V611toV612.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V611toV612
    Public Class CConvertDevice
        ''' <summary>
        ''' Takes an object that is already a V612 CDevice and returns a new instance holding the
        ''' same six identity values. Any other fields of the input are not carried over.
        ''' </summary>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV612.CDevice) As DataObjectV612.CDevice
            Dim objDevice As New DataObjectV612.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice
        End Function

        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV611.Device.CDeviceData,
                                              ByVal _AppOption As CAppOption,
                                              ByVal IsMonochrome As Boolean) As CDeviceData
            Dim objDeviceData As New CDeviceData
            ' The Address container is always created, so the result has one even when the source
            ' has no address data. Each of its three collections is set only when the matching
            ' source collection is non-Nothing.
            objDeviceData.Address = New CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = V611toV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = V611toV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = V611toV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has it; otherwise the result keeps
            ' whatever New CDeviceData gave it.
            If Not _DeviceData.Authentication Is Nothing Then
                objDeviceData.Authentication = New CAuthentication
                ' This flag becomes CAuthSetting.ConvertItem's IsNeedTrack. True turns a
                ' "UserSelect" track type into "OnWithUserAuthentication", and False turns it into
                ' "None". _AppOption must be non-Nothing here, and AuthSetting is handed over
                ' without a Nothing check.
                Dim isBulkFunctionBackUpConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isBulkFunctionBackUpConvertUserSelect)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    objDeviceData.Authentication.UserCollection = V611toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = V611toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return objDeviceData
        End Function
    End Class
End Namespace
