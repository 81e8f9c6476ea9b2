' Converts device-level data into V611 objects. DevicetoV611 copies the identifying properties of
' a device into a new instance. DataDatatoV611 assembles a V611 device-data object from V63
' address and authentication data by calling the per-type converters in the Address and UserAuth
' namespaces. The application options and the monochrome flag passed to DataDatatoV611 are
' forwarded to the authentication converters.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

#End Region

Namespace V63toV611
    Public Class CConvertDevice

#Region "Public Shared Function DevicetoV611 As DataObjectV611.CDevice"

        ''' <summary>
        ''' DevicetoV611
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV611(ByVal _Device As DataObjectV611.CDevice) As DataObjectV611.CDevice
            ' Always returns a new object that carries only the six properties copied below; any
            ' other property keeps the new instance's defaults.
            Dim _deviceV611 As New DataObjectV611.CDevice
            _deviceV611.FWVersion = _Device.FWVersion
            _deviceV611.HostAddress = _Device.HostAddress
            _deviceV611.MacAddress = _Device.MacAddress
            _deviceV611.ModelName = _Device.ModelName
            _deviceV611.SysName = _Device.SysName
            _deviceV611.SysObjectId = _Device.SysObjectId
            Return _deviceV611
        End Function

#End Region

#Region "Public Shared Function DataDatatoV611 As DataObjectV611.Device.CDeviceData"

        ''' <summary>
        ''' DataDatatoV611
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV63.Device.CDeviceData, ByVal _AppOption As CAppOption, Optional ByVal IsMonochrome As Boolean = False) As DataObjectV611.Device.CDeviceData
            ' Address is created unconditionally, so the result always has one even when the
            ' source has none. Each of its collections is converted only when the source
            ' collection exists; otherwise it keeps what the new CAddress holds.
            Dim _DeviceDataV611 As New DataObjectV611.Device.CDeviceData

            'Convert DeviceData.Address
            _DeviceDataV611.Address = New DataObjectV611.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then

                'Convert DeviceData.Address.AbbrCollection()
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataV611.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'Convert DeviceData.Address.GroupAbbrCollection()
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataV611.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'Convert DeviceData.Address.ProgramKeyCollection()
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataV611.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            'Convert DeviceData.Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only when the source has one; for source data without
                ' authentication, the result's Authentication stays as the new CDeviceData set it.
                Dim bNeedTrack As Boolean
                _DeviceDataV611.Authentication = New DataObjectV611.Device.CAuthentication

                ' This option decides how a track type of UserSelect is resolved in
                ' CAuthSetting.ConvertItem: True turns it into OnWithUserAuthentication and False
                ' into None.
                bNeedTrack = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as the ByRef destination makes ConvertItem create the V611
                ' setting. _AppOption must not be Nothing here, because it is read above without a
                ' check.
                _DeviceDataV611.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)

                'Convert CAuthentication.UserCollection()
                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    ' The user conversion also receives the application options, and both the user
                    ' and track collections receive IsMonochrome.
                    _DeviceDataV611.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'Convert CAuthentication.TrackCollection()
                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    _DeviceDataV611.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceDataV611
        End Function

#End Region


    End Class

End Namespace
