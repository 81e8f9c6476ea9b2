' Converts a V53 device and its device data into newly created V521 objects. DeviceToV521 copies
' the identifying fields, while DataDataToV521 builds the address and authentication parts by
' calling the Address and UserAuth converters for each collection. The application options, and
' for tracks also the monochrome flag, are passed through to those converters. Source objects are
' only read.
Namespace V53toV521

    Public Class CConvertDevice

#Region " Public Methods "

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataConvert
        ''' Class	 : CConvertDevice
        ''' 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Convert Device V53 to V521
        ''' </summary>
        ''' <param name="_Device">Device (v53)</param>
        ''' <returns>Device (v521)</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function DeviceToV521(ByVal _Device As DataObjectV53.CDevice) As DataObjectV521.CDevice
            ' Only the six identity fields are copied, unchanged; every other field keeps the new
            ' object's initial value.
            Dim rDevice As New DataObjectV521.CDevice
            '------No Need Change.
            rDevice.FWVersion = _Device.FWVersion
            rDevice.HostAddress = _Device.HostAddress
            rDevice.MacAddress = _Device.MacAddress
            rDevice.ModelName = _Device.ModelName
            rDevice.SysName = _Device.SysName
            rDevice.SysObjectId = _Device.SysObjectId
            ''---------------

            Return rDevice
        End Function

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataConvert
        ''' Class	 : CConvertDevice
        ''' 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Convert DeviceData v53 to V521
        ''' </summary>
        ''' <param name="_DeviceData">Devicedata (v53)</param>
        ''' <returns>DeviceData (v521)</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function DataDataToV521(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData
            ' Address is always created, so the result never has a Nothing Address even when the
            ' source has none; each collection is converted only when its source is present,
            ' otherwise the new CAddress keeps its own initial value.
            Dim rDeviceData As New DataObjectV521.Device.CDeviceData
            '------No Need Change.
            '-------Address-----------------------------------------------------------
            rDeviceData.Address = New DataObjectV521.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                '// Abbr
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    rDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                '// GroupAbbr
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    rDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                '// ProgramKey
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    rDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '-------Address-----------------------------------------------------------
            '-------Auth-----------------------------------------------------------
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only when the source has one; otherwise the result's
                ' Authentication keeps the new CDeviceData's initial value.
                rDeviceData.Authentication = New DataObjectV521.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem create a new AuthSetting; the source
                ' AuthSetting must not be Nothing, as ConvertItem reads its members directly.
                rDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                'User
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Users receive the application options; the track conversion below also
                    ' receives IsMonochrome, which no other converter here takes.
                    rDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                'Track
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    rDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If


            '--------------------------------------------------------------------------

            Return rDeviceData
        End Function

#End Region

    End Class
End Namespace
