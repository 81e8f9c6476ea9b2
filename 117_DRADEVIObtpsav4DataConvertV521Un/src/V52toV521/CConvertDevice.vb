' Builds V521 device objects from V52 ones. DeviceToV521 copies a device's identity fields into a
' new object. DataDataToV521 creates a new device-data object and passes each populated section of
' the source to the matching converter in the Address and UserAuth namespaces. The application
' option and the monochrome flag go straight through to the user and track converters, and one
' option value decides how the authentication converter resolves a user-selected tracking mode.
Imports DRADEVIO.bt.psa.v4.DataObjectV52


Namespace V52toV521
    Public Class CConvertDevice

        ''' <summary>
        ''' converts 5.2 device info into 5.2.1 device info
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV521(ByVal _Device As DataObjectV52.CDevice) As DataObjectV521.CDevice

            Dim NewDevice As DataObjectV521.CDevice
            NewDevice = New DataObjectV521.CDevice

            ' Only these six fields are carried over; nothing else on the V52 device is copied to
            ' the new object.
            NewDevice.FWVersion = _Device.FWVersion
            NewDevice.HostAddress = _Device.HostAddress
            NewDevice.MacAddress = _Device.MacAddress
            NewDevice.ModelName = _Device.ModelName
            NewDevice.SysName = _Device.SysName
            NewDevice.SysObjectId = _Device.SysObjectId

            Return NewDevice

        End Function

        ''' <summary>
        ''' converts 5.2 device data into 5.2.1 device data
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV521(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, _
                                              ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData

            Dim NewDeviceData As DataObjectV521.Device.CDeviceData
            NewDeviceData = New DataObjectV521.Device.CDeviceData

            '-----------------------------------------------------------------------------------
            '   Address
            '-----------------------------------------------------------------------------------
            NewDeviceData.Address = New DataObjectV521.Device.CAddress
            ' The V521 Address is created even when the source has none, so the result always
            ' carries an Address. Each sub-collection is converted only when its source is
            ' present; otherwise it keeps whatever the new CAddress holds.
            If Not _DeviceData.Address Is Nothing Then

                '   Abbr
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                '   GroupAbbr
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                '   PrgramKey
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ''-----------------------------------------------------------------------------------
            ''   Authentication
            ''-----------------------------------------------------------------------------------
            If (Not _DeviceData.Authentication Is Nothing) Then

                ' Authentication is created only when the source has one; without source
                ' authentication, this method never assigns the new device data's Authentication.
                NewDeviceData.Authentication = New DataObjectV521.Device.CAuthentication

                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem. There, a TrackType
                ' of UserSelect becomes OnWithUserAuthentication when the option is True and None
                ' when it is False.
                Dim blnConvertNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes ConvertItem allocate a fresh V521 setting, which
                ' it returns and which is stored here.
                NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blnConvertNeedTrack)


                ''   UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users are converted with both the application option and the monochrome
                    ' flag, while tracks below receive only the monochrome flag.
                    NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)

                End If

                ''   TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return NewDeviceData

        End Function



    End Class
End Namespace
