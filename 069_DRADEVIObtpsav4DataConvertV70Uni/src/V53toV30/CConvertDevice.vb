' Builds V30 device objects from V53 ones. DeviceToV30 copies six identifying properties into a
' new device. DataDataToV30 assembles the device data by handing each address and authentication
' part to the V53toV30 Address and UserAuth converters, skipping any source part that is Nothing.
' The application option provides both the user-select flag for authentication settings and the
' option passed to user conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V53toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V53toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth

Namespace V53toV30
    Public Class CConvertDevice

        ''' <summary>
        ''' DeviceToV30
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As v4.DataObjectV53.CDevice) As CDevice

            ' Only these six properties are carried over; any other CDevice members keep their
            ' initial values.
            Return New CDevice With {.FWVersion = _Device.FWVersion, _
                                     .HostAddress = _Device.HostAddress, _
                                     .MacAddress = _Device.MacAddress, _
                                     .ModelName = _Device.ModelName, _
                                     .SysName = _Device.SysName, _
                                     .SysObjectId = _Device.SysObjectId}

        End Function

        ''' <summary>
        ''' DataDataToV30
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal _DeviceData As v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As CAppOption) As v3.DataObjectV30.Device.CDeviceData

            ' Created before the Try and filled step by step. If a later step throws, the
            ' exception is passed on to the caller.
            Dim _ret As New v3.DataObjectV30.Device.CDeviceData

            Try

                ' The address container is created unconditionally, so the result has an Address
                ' even when the source has none. Its collections stay unset unless the source
                ' supplies them.
                _ret.Address = New v3.DataObjectV30.Device.CAddress

                If _DeviceData.Address IsNot Nothing Then

                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        _ret.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

                    End If

                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        _ret.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

                    End If

                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        _ret.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)

                    End If

                End If


                ' Unlike Address, Authentication stays unset when the source has none.
                If _DeviceData.Authentication IsNot Nothing Then

                    _ret.Authentication = New v3.DataObjectV30.Device.CAuthentication

                    ' _AppOption is read here and again for user conversion, so it must not be
                    ' Nothing whenever authentication data is present.
                    Dim _blnConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' AuthSetting is converted without a Nothing check and with Nothing as the
                    ' destination.
                    _ret.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _blnConvertUserSelect)

                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        _ret.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)

                    End If

                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        ' CUser and CTrack resolve to the V53toV30 UserAuth converters through the
                        ' imports above.
                        _ret.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)

                    End If

                End If

                Return _ret

            Catch ex As Exception
                ' A bare Throw rethrows the same exception and keeps its original stack trace.
                Throw

            End Try

            ' Not reached in practice: a caught exception is passed on to the caller.
            Return _ret

        End Function


    End Class
End Namespace
