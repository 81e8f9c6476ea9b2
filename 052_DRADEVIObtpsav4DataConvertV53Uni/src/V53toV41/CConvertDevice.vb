' Turns a V53 device record and its data into new V41 objects. DeviceToV41 copies six identity
' fields into a fresh device. DataDataToV41 builds fresh device data and converts the address
' collections and the authentication block through the per-area converters. The app option decides
' how the "UserSelect" track type is mapped. Source parts that are Nothing are skipped rather than
' created, except the address container, which is always made.
Namespace V53toV41
    Public Class CConvertDevice

        ''' <summary>
        ''' Builds a new V41 device holding only these six values; _Device must be set.
        ''' </summary>
        Public Shared Function DeviceToV41(ByVal _Device As DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
            Dim objDevice As New DataObjectV41.CDevice

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice

        End Function

        Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, _
                                             ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.CDeviceData
            Dim objDeviceData As New DataObjectV41.Device.CDeviceData
            Dim IsNeedTrack As Boolean

            'Address
            objDeviceData.Address = New DataObjectV41.Device.CAddress
            ' The result always has an address container, even when the source has none. Each
            ' collection inside is converted only when its source collection is present.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = V53toV41.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = V53toV41.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = V53toV41.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has it. AuthSetting is converted
            ' without a null check and with Nothing as dest, so ConvertItem allocates the V41
            ' setting, and its return value is what gets stored. IsNeedTrack only changes the
            ' outcome when the source track type is "UserSelect".
            If Not _DeviceData.Authentication Is Nothing Then
                objDeviceData.Authentication = New DataObjectV41.Device.CAuthentication

                'user auth
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                objDeviceData.Authentication.AuthSetting = V53toV41.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The user converter receives the whole app option, not just the track flag.
                    objDeviceData.Authentication.UserCollection = V53toV41.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'track
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objDeviceData.Authentication.TrackCollection = V53toV41.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return objDeviceData

        End Function


    End Class
End Namespace
