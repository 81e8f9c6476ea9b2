' Builds V3.0 device objects from V5.3 ones. DeviceToV30 copies the six identity fields into a new
' device. DataDataToV30 always creates an Address container and fills each address collection only
' when the source has it. It creates Authentication only when the source has one, and hands each
' part to its own converter. _AppOption supplies the bulk-convert user choice for the auth
' setting, and the whole option object goes to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV30
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice convert V5.3 to V3.0
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As v4.DataObjectV53.CDevice) As v3.DataObjectV30.CDevice

            ' _Device is read without a check, so Nothing raises NullReferenceException. Only
            ' these six fields are carried over.
            Dim newDevice30 As New v3.DataObjectV30.CDevice

            With newDevice30
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return newDevice30
        End Function


        ''' <summary>
        ''' _AppOption is read only inside the Authentication branch, so it may be Nothing when the
        ''' source has no Authentication.
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal _DeviceData As v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As CAppOption) As v3.DataObjectV30.Device.CDeviceData

            Dim BulkFunctionConvertUserSelect As Boolean
            Dim new_data_v30 As New v3.DataObjectV30.Device.CDeviceData
            Try
                ' Address is set even when the source has none, so callers always get a non-null
                ' Address. Its collections keep their defaults wherever the source lacks them.
                new_data_v30.Address = New v3.DataObjectV30.Device.CAddress

                If (_DeviceData.Address IsNot Nothing) Then
                    If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                        new_data_v30.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                        new_data_v30.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                        new_data_v30.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                If (_DeviceData.Authentication IsNot Nothing) Then
                    new_data_v30.Authentication = New v3.DataObjectV30.Device.CAuthentication
                    BulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect

                    ' AuthSetting is passed on unchecked, with Nothing as the destination. The
                    ' user and track collections below are skipped when absent.
                    new_data_v30.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, BulkFunctionConvertUserSelect)
                    If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                        new_data_v30.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                        new_data_v30.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If

                Return new_data_v30
            Catch ex As Exception
                ' Throw without an argument rethrows the caught exception with its stack trace
                ' intact, so a failure in any converter reaches the caller unchanged.
                Throw
            End Try
        End Function

    End Class
End Namespace
