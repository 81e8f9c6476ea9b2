' Turns a v51 device record and its device data into new v34 objects. DeviceToV34 copies the
' device identity fields. DataDataToV34 builds the address book and authentication parts by
' handing each sub-collection to the matching converter in the Address and UserAuth namespaces.
' The application options passed in decide how user-selected tracking is mapped when the
' authentication settings are converted.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace v51toV34

    ''' =============================================================================
    ''' <summary>
    ''' 機能 : convert CDevice data
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''  </history>
    ''' =============================================================================
    Public Class CConvertDevice

        ''' =============================================================================
        ''' <summary>
        ''' 機能 : convert CDevice data
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history></history>
        ''' =============================================================================
        Public Shared Function DeviceToV34(ByVal _Device As DataObjectV51.CDevice) As DataObjectV34.CDevice
            ' Always returns a new object; FW version, host and MAC address, model name, system
            ' name and system object id are copied as they are, so _Device must not be Nothing.
            Dim tmpDevice As DataObjectV34.CDevice = New DataObjectV34.CDevice()
            With tmpDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return tmpDevice
        End Function

        ''' =============================================================================
        ''' <summary>
        ''' 機能 : convert CDeviceData data
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history></history>
        '''============================================================================= 
        Public Shared Function DataDataToV34(ByVal _DeviceData As DataObjectV51.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption) As DataObjectV34.Device.CDeviceData
            Dim tmpOldDeviceDataV34 As DataObjectV34.Device.CDeviceData = New DataObjectV34.Device.CDeviceData()

            ' Address is created even when the source has none, so the result always carries a
            ' CAddress; each collection is converted only when the source one exists and is
            ' otherwise left as the new CAddress sets it.
            tmpOldDeviceDataV34.Address = New DataObjectV34.Device.CAddress()
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    tmpOldDeviceDataV34.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    tmpOldDeviceDataV34.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    tmpOldDeviceDataV34.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has it, so a source
            ' without authentication leaves that property as the new CDeviceData sets it.
            If Not _DeviceData.Authentication Is Nothing Then
                tmpOldDeviceDataV34.Authentication = New DataObjectV34.Device.CAuthentication()
                ' BulkFunctionConvertUserSelect decides what a "UserSelect" track type becomes in
                ' CAuthSetting.ConvertItem: True gives "OnWithUserAuthentication" and False gives
                ' "None". _AppOption must not be Nothing on this path, because it is read here and
                ' passed to the user conversion.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' AuthSetting is converted with no Nothing check, and passing Nothing as the
                ' destination makes ConvertItem create a new v34 setting.
                tmpOldDeviceDataV34.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    tmpOldDeviceDataV34.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    tmpOldDeviceDataV34.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return tmpOldDeviceDataV34
        End Function

    End Class

End Namespace
