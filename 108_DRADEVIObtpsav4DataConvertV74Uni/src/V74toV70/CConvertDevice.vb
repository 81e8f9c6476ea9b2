' Turns V74 device objects into newly built V70 ones. DevicetoV70 copies the device's identity
' fields. DataDatatoV70 builds the device data and passes each address and user-authentication
' part to its converter class in this namespace, along with the application option and the
' monochrome flag those converters take.
Namespace V74toV70

    Public Class CConvertDevice

        '--------------------------------------------------------------------------------------------
        '   Class Name  :  CConvertDevice
        '   Function    :  CDefinition    "Device"    DataConvert_V70 対応
        '--------------------------------------------------------------------------------------------
#Region "Class"
        ''' <summary>
        ''' Copies the six identity fields (firmware version, host and MAC address, model, system
        ''' name and object ID) as they are into a new object; nothing else from the V74 device is
        ''' carried over.
        ''' </summary>
        Public Shared Function DevicetoV70(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV70.CDevice

            '           Get V70 CDevice from After Device
            Dim oDevicetoV70 As New DRADEVIO.bt.psa.v4.DataObjectV70.CDevice
            With oDevicetoV70
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return oDevicetoV70

        End Function

#End Region

        '--------------------------------------------------------------------------------------------
        '   Function    :  CDeviceData    "DeviceData"   DataConvert_V70 対応
        '--------------------------------------------------------------------------------------------

#Region "Class"

        Public Shared Function DataDatatoV70(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData

            'Return value 
            Dim oDeviceDataV70 As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData()


            With oDeviceDataV70

                ' The address container is always created, so the result's Address is never
                ' Nothing even when the source has none. Each of its three collections is set only
                ' when the source has that collection; otherwise it keeps whatever a new CAddress
                ' holds.
                .Address = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                ' Authentication, unlike Address, is created only when the source has one;
                ' otherwise the result keeps what a new CDeviceData holds. _AppOption is read on
                ' this path without a check.
                If _DeviceData.Authentication IsNot Nothing Then
                    .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAuthentication
                    ' Passing Nothing makes ConvertItem build a new auth setting. The option's
                    ' user-select flag decides whether a V74 track type of UserSelect becomes
                    ' OnWithUserAuthentication or None.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        ' Only the track collection also receives IsMonochrome, the per-device
                        ' flag the caller supplies.
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                    End If


                End If


            End With

            Return oDeviceDataV70

        End Function


#End Region

    End Class

End Namespace
