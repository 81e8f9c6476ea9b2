' Builds V512s device objects from V611 ones. Devicetov512s copies the identifying fields into a
' new device. DataDatatov512s assembles new device data by passing each address and authentication
' part that is present to the matching V611-to-V512s converter, and the application options decide
' how user and tracking data are converted.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V611toV512s
    Public Class CConvertDevice

        ''' <summary>
        ''' Only six identity fields are copied, and _Device must not be Nothing.
        ''' </summary>
        Public Shared Function Devicetov512s(ByVal _Device As DataObjectV611.CDevice) As DataObjectV512s.CDevice
            Dim dev As DataObjectV512s.CDevice = New DataObjectV512s.CDevice
            dev.FWVersion = _Device.FWVersion
            dev.HostAddress = _Device.HostAddress
            dev.MacAddress = _Device.MacAddress
            dev.ModelName = _Device.ModelName
            dev.SysName = _Device.SysName
            dev.SysObjectId = _Device.SysObjectId
            Return dev
        End Function

        Public Shared Function DataDatatov512s(ByVal _DeviceData As DataObjectV611.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV512s.Device.CDeviceData
            Dim devdata As DataObjectV512s.Device.CDeviceData = New DataObjectV512s.Device.CDeviceData
            ' An Address object is created even when the source has none. Its collections are
            ' filled only for source collections that are not Nothing.
            devdata.Address = New DataObjectV512s.Device.CAddress
            If (_DeviceData.Address Is Nothing) = False Then
                If (_DeviceData.Address.AbbrCollection Is Nothing) = False Then
                    devdata.Address.AbbrCollection = DataConvertV611.UnityToUnity.V611toV512s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection Is Nothing) = False Then
                    devdata.Address.GroupAbbrCollection = DataConvertV611.UnityToUnity.V611toV512s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection Is Nothing) = False Then
                    devdata.Address.ProgramKeyCollection = DataConvertV611.UnityToUnity.V611toV512s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If (_DeviceData.Authentication Is Nothing) = False Then
                devdata.Authentication = New DataObjectV512s.Device.CAuthentication
                ' The bulk user-select option is read here and passed on, so that a source track
                ' type of UserSelect becomes a concrete track type in CAuthSetting.ConvertItem.
                Dim bNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the destination, so ConvertItem creates a new setting. The
                ' source AuthSetting is not checked here and must exist, because ConvertItem reads
                ' its members.
                devdata.Authentication.AuthSetting = DataConvertV611.UnityToUnity.V611toV512s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)
                If (_DeviceData.Authentication.UserCollection Is Nothing) = False Then
                    ' Users, unlike tracks, are converted with the whole application option
                    ' object.
                    devdata.Authentication.UserCollection = DataConvertV611.UnityToUnity.V611toV512s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If (_DeviceData.Authentication.TrackCollection Is Nothing) = False Then
                    devdata.Authentication.TrackCollection = DataConvertV611.UnityToUnity.V611toV512s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return devdata
        End Function

    End Class
End Namespace
