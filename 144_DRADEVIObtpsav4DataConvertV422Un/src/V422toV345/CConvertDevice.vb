' Builds V345 device objects from V422 ones. DeviceToV345 copies six identity fields into a new
' device. DataDataToV345 assembles new device data by delegating each address and authentication
' part to its own converter. Any part whose source is Nothing is skipped, so it keeps its V345
' default.
Imports System.Text
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device

Namespace V422toV345
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert V422 to V345
        ''' </summary>
        ''' <param name="_Device">DataObjectV422.CDevice</param>
        Public Shared Function DeviceToV345(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice

            ' A new V345 device is created on every call, the V422 device is only read, and only
            ' these six fields carry over.
            Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice

        End Function

        Public Shared Function DataDataToV345(ByVal _DeviceData As V422.CDeviceData) As V345.CDeviceData

            Dim objData As New V345.CDeviceData
            ' Address is always created, even when the source has none, whereas Authentication
            ' below stays Nothing when the source lacks it.
            objData.Address = New V345.CAddress
            With objData.Address
                If (_DeviceData.Address IsNot Nothing) Then
                    '--- Abbr ---
                    If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                        ' Each address collection is converted only when present; a missing one
                        ' leaves the new Address's collection at its default.
                        .AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    '--- GroupAbbr ---
                    If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                        .GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    '--- ProgramKey ---
                    If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                        .ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
            End With

            If (_DeviceData.Authentication IsNot Nothing) Then
                objData.Authentication = New V345.CAuthentication
                With objData.Authentication
                    ' Passing Nothing as dest makes CAuthSetting.ConvertItem allocate a fresh V345
                    ' setting, so nothing from an earlier object is reused.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                        ' User and track collections follow the same present-only rule as the
                        ' address collections.
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                    End If

                    If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End With
            End If

            Return objData

        End Function

    End Class
End Namespace
