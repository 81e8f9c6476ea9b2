' Entry points that turn a V5.2 device and its data into V6.12 objects. DevicetoV612 copies the
' device's identity fields into a new object. DataDatatoV612 builds new device data and hands the
' address book and authentication parts to the per-area converters, passing along the app options
' and the monochrome flag where those converters take them.
Namespace V52toV612

    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new V6.12 device that holds only the six identity fields copied from
        ''' _Device, which must not be Nothing.
        ''' </summary>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV52.CDevice) As DataObjectV612.CDevice

            Dim rDevice As New DataObjectV612.CDevice
            With rDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return rDevice

        End Function

        ''' <summary>
        ''' The result always carries a new Address object, even when the source has none, while
        ''' Authentication is assigned only when the source has one. Each address and user
        ''' collection is converted only when its source collection is not Nothing; a missing
        ''' collection leaves whatever the new object holds by default.
        ''' </summary>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, _
                                              ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData

            Dim rDeviceData _
            As New DataObjectV612.Device.CDeviceData

            With rDeviceData
                'Address
                .Address = New DataObjectV612.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then

                    'Abbr
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    'GroupAbbr
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    'ProgramKey
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If

                End If
                'Authentication
                If _DeviceData.Authentication IsNot Nothing Then
                    .Authentication = New DataObjectV612.Device.CAuthentication

                    'AuthSetting
                    Dim TrackFlag As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    .Authentication.AuthSetting = UnityToUnity.V52toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                                           Nothing, _
                                                                                                           TrackFlag)
                    'UserCollection
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        ' The user collection receives the whole app options and the monochrome
                        ' flag, while the track collection below receives only the monochrome
                        ' flag.
                        .Authentication.UserCollection = UnityToUnity.V52toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If

                    'TrackCollection
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .Authentication.TrackCollection = UnityToUnity.V52toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End If
            End With

            Return rDeviceData

        End Function
    End Class
End Namespace
