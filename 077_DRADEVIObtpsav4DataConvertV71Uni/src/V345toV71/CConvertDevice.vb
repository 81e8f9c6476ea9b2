' Turns V345 device records into V71 ones. DevicetoV71 copies the six identifying fields of a
' device. DataDatatoV71 builds a new device-data object and fills its address book and
' authentication parts. It does this by handing each non-null source collection to the matching
' converter in the Address and UserAuth namespaces. A missing source part leaves the matching V71
' member unset rather than causing a failure.
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV23.Plugin.Utility

Namespace V345toV71

    Public Class CConvertDevice

#Region " Method "

        ''' <summary>
        ''' CConvertDevice
        ''' </summary>
        ''' <param name="_Device">_Device</param>
        ''' <returns>CDevice</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV71(ByVal _Device As DataObjectV345.CDevice) As DataObjectV71.CDevice
            ' Creates a fresh V71 device on each call; nothing else from the source device is
            ' carried over.
            Return New DataObjectV71.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' CDeviceData
        ''' </summary>
        ''' <param name="_DeviceData">DeviceData</param>
        ''' <param name="_AppOption">_AppOption</param>
        ''' <param name="IsMonochrome">IsMonochrome</param>
        ''' <returns>CDeviceData</returns>
        ''' <remarks>CDeviceData</remarks>
        Public Shared Function DataDatatoV71(ByVal _DeviceData As DataObjectV345.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.CDeviceData

            ' Prepare
            Dim destData As New DataObjectV71.Device.CDeviceData()

            ' These locals start as Nothing and only ever hold converted results. Because
            ' authSetting is still Nothing when passed below, ConvertItem creates a new auth
            ' setting instead of filling an existing one.
            Dim abbrCollection As DataObjectV71.Device.Address.CAbbrCollection = Nothing
            Dim groupAbbrCollection As DataObjectV71.Device.Address.CGroupAbbrCollection = Nothing

            Dim programKeyCollection As DataObjectV71.Device.Address.CProgramKeyCollection = Nothing
            Dim authSetting As DataObjectV71.Device.UserAuth.CAuthSetting = Nothing

            ' Address - Device Setting
            destData.Address = New DataObjectV71.Device.CAddress()
            ' The V71 address object is always created, so callers get a non-null Address even
            ' when the source has none. Only the collections present in the source are filled.
            If (Not _DeviceData.Address Is Nothing) Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    abbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    destData.Address.AbbrCollection = abbrCollection
                End If
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    groupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    destData.Address.GroupAbbrCollection = groupAbbrCollection
                End If

                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    programKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    destData.Address.ProgramKeyCollection = programKeyCollection
                End If
            End If

            ' Authentication & User Auth Setting
            If (Not _DeviceData.Authentication Is Nothing) Then
                ' Authentication is created only when the source has it, so otherwise it stays
                ' unset. The source AuthSetting is read without a check and must be present here.
                destData.Authentication = New DataObjectV71.Device.CAuthentication()
                With destData.Authentication
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, authSetting)
                    If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                        ' The application options go only to the user conversion, and the
                        ' monochrome flag only to the track conversion.
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If


            Return destData
        End Function

#End Region

    End Class

End Namespace
