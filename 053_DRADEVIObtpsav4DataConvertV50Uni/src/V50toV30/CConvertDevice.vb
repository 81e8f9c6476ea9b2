' Converts a V50 device record and its data into V30 objects. DeviceToV30 copies the device
' identity fields. DataDataToV30 builds the V30 device data section by section: it hands address
' books to the Address converters and authentication data to the UserAuth converters, passing the
' application option into the authentication steps. Sub-collections that are Nothing in the source
' stay unset in the result.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV30
Public Class CConvertDevice

    ''' <summary>
    ''' Copies six identity values straight across; no other V50 device field reaches the V30
    ''' object.
    ''' </summary>
    Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As  _
        DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        Dim retDevice As New v3.DataObjectV30.CDevice
        With retDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return retDevice
    End Function

    Public Shared Function DataDataToV30( _
        ByVal _DeviceData As DataObjectV50.Device.CDeviceData, _
        ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        Dim objDeviceData As New v3.DataObjectV30.Device.CDeviceData
        Try
            '※※※※※※※※※※
            '  CAddress 
            '※※※※※※※※※※
            objDeviceData.Address = New v3.DataObjectV30.Device.CAddress
            ' The V30 Address object is created even when the source has no address data, so
            ' callers get an empty address section instead of Nothing.
            If Not _DeviceData.Address Is Nothing Then
                '※※※※※※※※※※
                '  CAddress.CAbbrCollection 
                '※※※※※※※※※※
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = v50toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                '※※※※※※※※※※
                '  CAddress.CGroupCollection 
                '※※※※※※※※※※
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    ' Group abbreviations and program keys go through the converters that chain
                    ' from V50 to V31 and then to V30.
                    objDeviceData.Address.GroupAbbrCollection = v50toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = v50toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '※※※※※※※※※※
            '  CAuthentication
            '※※※※※※※※※※
            If Not _DeviceData.Authentication Is Nothing Then
                objDeviceData.Authentication = New v3.DataObjectV30.Device.CAuthentication
                Dim bBulkAppOption As Boolean = _AppOption.BulkFunctionConvertUserSelect

                '※※※※※※※※※※
                '  CAuthentication.CAuthSetting
                '※※※※※※※※※※
                objDeviceData.Authentication.AuthSetting = DataConvertV50.UnityToUnity.V50toV30. _
                                        UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bBulkAppOption)
                '※※※※※※※※※※
                '  CAuthentication.CUserCollection
                '※※※※※※※※※※
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The user collection converter receives the whole application option object,
                    ' not just the bulk flag.
                    objDeviceData.Authentication.UserCollection = DataConvertV50.UnityToUnity.V50toV30. _
                                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                '※※※※※※※※※※
                '  CAuthentication.CTrackCollection
                '※※※※※※※※※※
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objDeviceData.Authentication.TrackCollection = DataConvertV50.UnityToUnity.V50toV30. _
                                        UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return objDeviceData
        Catch ex As Exception
            ' Any exception is rethrown unchanged with its original stack trace, so callers see
            ' the converter's own error.
            Throw
        End Try
    End Function


End Class
End Namespace
