' Converts device records to the V72 data objects. DevicetoV72 copies device identity fields.
' DataDatatoV72 assembles V72 device data by passing the address book and authentication parts to
' the converters in the Address and UserAuth namespaces. Most parts are converted only when their
' source is present, and the application option and monochrome flag are passed on to the
' user-related converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V611toV72.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V611toV72.UserAuth

Namespace V611toV72

    Public Class CConvertDevice
        ''' <summary>
        ''' Convert device info
        ''' </summary>
        ''' <param name="_Device">Data need convert</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV72.CDevice) As DataObjectV72.CDevice
            Dim device As New DataObjectV72.CDevice
            With device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return device
        End Function

        ''' <summary>
        ''' Convert DeviceData
        ''' </summary>
        ''' <param name="_DeviceData">Data need convert</param>
        ''' <param name="_AppOption">AppOption</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV611.Device.CDeviceData,
                                             ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                             ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData
            Dim devicedata As New DataObjectV72.Device.CDeviceData
            ' Address is always set, so the result has an address object even when the source has
            ' none. Each of its three collections stays as the new CAddress leaves it unless the
            ' matching source collection is present.
            devicedata.Address = New DataObjectV72.Device.CAddress


            'convert address
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    devicedata.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    devicedata.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    devicedata.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'convert authentication
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only inside this branch, so when the source has none
                ' the result keeps whatever a new CDeviceData holds.
                devicedata.Authentication = New DataObjectV72.Device.CAuthentication

                'authsetting
                Dim IsConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' The bulk user-select option decides how a track type of UserSelect is rewritten.
                ' Nothing is passed as the destination, so the converter creates the setting and
                ' its return value is what gets stored. AuthSetting itself is not checked for
                ' Nothing.
                devicedata.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsConvertUserSelect)

                'usercollection
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Users receive both the whole option object and the monochrome flag, while
                    ' tracks receive only the monochrome flag.
                    devicedata.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'trackcollection
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    devicedata.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return devicedata
        End Function
    End Class

End Namespace
