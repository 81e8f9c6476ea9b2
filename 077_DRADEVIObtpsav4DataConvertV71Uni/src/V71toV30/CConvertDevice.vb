' Turns V71 device objects into V30 ones for the older data model. DeviceToV30 copies the device's
' identity fields. DataDataToV30 builds the address and authentication parts by handing each
' collection to its V71toV30 converter, and passes the application options down so the user and
' tracking conversions can follow them.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption

Namespace V71toV30

    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six identity fields into a new V30 device and carries nothing else over; _Device
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            Dim _DeviceV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            _DeviceV30.FWVersion = _Device.FWVersion
            _DeviceV30.HostAddress = _Device.HostAddress
            _DeviceV30.MacAddress = _Device.MacAddress
            _DeviceV30.ModelName = _Device.ModelName
            _DeviceV30.SysName = _Device.SysName
            _DeviceV30.SysObjectId = _Device.SysObjectId

            Return _DeviceV30

        End Function

        ''' <summary>
        ''' The result always gets an address part, an empty one when the source has none, but gets
        ''' an authentication part only when the source has one. Each collection is converted only
        ''' when it is non-Nothing; otherwise the V30 default is left in place.
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData


            Dim _DeviceDataV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' Any exception raised below is passed on to the caller, so a partly filled result
            ' is never returned.
            Try
                '---Init CAddress
                _DeviceDataV30.Address = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAddress
                If (_DeviceData.Address IsNot Nothing) Then
                    'Abbr
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        _DeviceDataV30.Address.AbbrCollection = V71toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    'Group
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        _DeviceDataV30.Address.GroupAbbrCollection = V71toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    'ProgramKeyCollection
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        _DeviceDataV30.Address.ProgramKeyCollection = V71toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                'Authentication.CAuthentication

                If (_DeviceData.Authentication IsNot Nothing) Then
                    _DeviceDataV30.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAuthentication

                    ' This option decides how CAuthSetting.ConvertItem converts a "UserSelect"
                    ' track type: True gives "OnWithUserAuthentication" and False gives "None".
                    ' _AppOption must be non-Nothing here, and the source AuthSetting must exist,
                    ' because it is converted without a check.
                    Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                    'Auth Seting
                    _DeviceDataV30.Authentication.AuthSetting = V71toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                    'User Setting
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        _DeviceDataV30.Authentication.UserCollection = V71toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    'Track Setting
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        _DeviceDataV30.Authentication.TrackCollection = V71toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End If

                Return _DeviceDataV30
            Catch ex As Exception
                Throw
            End Try
        End Function


    End Class

End Namespace
