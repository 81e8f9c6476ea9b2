' Converts a V53 device and its stored data into V512s objects. Devicetov512s copies only the
' identifying fields. DataDatatov512s builds the device data by handing the address collections
' and the authentication parts to per-type converters. The application option flows into the
' authentication and user conversions, where it decides how user-selected tracking is mapped.
' Source sections that are Nothing are skipped.
Imports DRADEVIO

Namespace V53tov512s
    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six fields are carried into the fresh object; nothing else on the source
        ''' device is converted.
        ''' </summary>
        Public Shared Function Devicetov512s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice
            Dim _DeviceNew As New DataObjectV512s.CDevice

            _DeviceNew.FWVersion = _Device.FWVersion
            _DeviceNew.HostAddress = _Device.HostAddress
            _DeviceNew.MacAddress = _Device.MacAddress
            _DeviceNew.ModelName = _Device.ModelName
            _DeviceNew.SysName = _Device.SysName
            _DeviceNew.SysObjectId = _Device.SysObjectId

            Return _DeviceNew
        End Function

        Public Shared Function DataDatatov512s(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData
            Dim _DeviceData_V512 As New DataObjectV512s.Device.CDeviceData


            ' The Address object is always created, even when the source has none, and its
            ' collections keep their defaults for each missing source part. Authentication, by
            ' contrast, stays unset when the source has none.
            _DeviceData_V512.Address = New DataObjectV512s.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceData_V512.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceData_V512.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V53tov512s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceData_V512.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V53tov512s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceData_V512.Authentication = New DataObjectV512s.Device.CAuthentication


                ' The flag decides what a "UserSelect" track type becomes in
                ' CAuthSetting.ConvertItem: True gives "OnWithUserAuthentication" and False gives
                ' "None". _AppOption must not be Nothing here.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' AuthSetting is not checked for Nothing, and passing Nothing as dest makes
                ' ConvertItem create the target object.
                _DeviceData_V512.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V53tov512s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)


                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceData_V512.Authentication.UserCollection = DataConvertV55.UnityToUnity.V53tov512s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceData_V512.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V53tov512s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return _DeviceData_V512
        End Function
    End Class
End Namespace
