' Builds V511s device objects from V50 ones. DeviceToV511s copies the identifying fields of a
' device. DataDataToV511s builds the device data, converting the address collections and the
' authentication part through the converters in the Address and UserAuth namespaces. Each
' sub-collection is converted only when the source has it, so parts that are absent stay at the
' new objects' defaults.
Imports System
Imports DataObjectV511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataConvertV50 = DRADEVIO.bt.psa.v4.DataConvertV50
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin

Namespace V50toV511s
    ''' <summary>
    ''' Convert device
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new object. Only the six fields below are carried over, and _Device
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV511s(ByVal _Device As DataObjectV50.CDevice) _
                                As DataObjectV511s.CDevice
            Dim result As New DataObjectV511s.CDevice()
            result.FWVersion = _Device.FWVersion
            result.HostAddress = _Device.HostAddress
            result.MacAddress = _Device.MacAddress
            result.ModelName = _Device.ModelName
            result.SysName = _Device.SysName
            result.SysObjectId = _Device.SysObjectId
            Return result
        End Function

        ''' <summary>
        ''' Convert data
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV511s(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal _AppOption As Plugin.InterfaceDefine.AppOption.CAppOption) _
                                As DataObjectV511s.Device.CDeviceData
            '21.Oct,2011 Add bulk function update '---BEGIN '
            Dim result As New DataObjectV511s.Device.CDeviceData()
            ''Update for Address
            result.Address = New DataObjectV511s.Device.CAddress()
            ' A V511s address object is created even when the source has none, so the result's
            ' Address is never Nothing. Each of its three collections is converted only when the
            ' source holds it.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    result.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    result.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    result.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ''Update for Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                ''Define Authentication
                result.Authentication = New DataObjectV511s.Device.CAuthentication()
                ''Update for AuthSetting
                result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                      Nothing, _AppOption.BulkFunctionConvertUserSelect _
                                                                                      )
                ''Update for UserCollection
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' Above, AuthSetting is converted with Nothing as dest, so a new object is
                    ' built and taken from the return value; a literal gives the ByRef parameter
                    ' no variable to write back to. BulkFunctionConvertUserSelect decides how a
                    ' "UserSelect" track type is resolved. The user collection receives the whole
                    ' app option, so _AppOption must be non-Nothing whenever the source has
                    ' authentication data.
                    result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                ''Update for TrackCollection
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' Tracks are converted only when the source has a track collection; this
                    ' converter takes no app option.
                    result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            ' Authentication stays at the new CDeviceData's default when the source has none,
            ' while Address is always set.
            Return result
            '21.Oct,2011 Add bulk function update '---END '
        End Function

    End Class

End Namespace
