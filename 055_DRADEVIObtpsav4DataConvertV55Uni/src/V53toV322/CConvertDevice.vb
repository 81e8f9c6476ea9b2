' Builds V322 device objects from V53 ones. DeviceToV322 copies the device identity fields.
' DataDataToV322 assembles the device data by delegating the address and user-authentication parts
' to the per-type converters in the V53toV322 namespaces. A source section that is Nothing is
' skipped rather than converted, and the application option decides how a user-select tracking
' mode is resolved.
Namespace V53toV322
    Public Class CConvertDevice
        ''' <summary>
        ''' Only the six identity fields are copied; every other property of the new V322 device
        ''' keeps its constructed value.
        ''' </summary>
        Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            ret.FWVersion = _Device.FWVersion
            ret.HostAddress = _Device.HostAddress
            ret.MacAddress = _Device.MacAddress
            ret.ModelName = _Device.ModelName
            ret.SysName = _Device.SysName
            ret.SysObjectId = _Device.SysObjectId
            Return ret
        End Function
        Public Shared Function DataDataToV322(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            ' Address is always created, even when the source has none. Each of its collections
            ' keeps its constructed value whenever the matching source collection is Nothing.
            ret.Address = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CAddress
            If _DeviceData.Address Is Nothing = False Then
                If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                    ret.Address.AbbrCollection = DataConvertV55.UnityToUnity.V53toV322.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                    ret.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V53toV322.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                    ret.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V53toV322.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If _DeviceData.Authentication Is Nothing = False Then
                ret.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.CAuthentication
                ' BulkFunctionConvertUserSelect becomes IsNeedTrack, which decides how
                ' CAuthSetting.ConvertItem resolves a "UserSelect" track type. AuthSetting itself
                ' is converted without a Nothing check. Passing Nothing as dest makes ConvertItem
                ' allocate the object.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ret.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V53toV322.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                    ret.Authentication.UserCollection = DataConvertV55.UnityToUnity.V53toV322.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                    ret.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V53toV322.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return ret
        End Function
    End Class
End Namespace
