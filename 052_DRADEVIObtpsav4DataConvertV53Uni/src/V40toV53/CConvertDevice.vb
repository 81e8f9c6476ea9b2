' Builds V5.3 device objects from V4.0 ones through two shared functions that keep no state. One
' copies the device's identifying fields. The other converts the device data by handing the
' address-book and authentication parts to the per-item converters under UnityToUnity.V40toV53.
' The caller supplies the application options, which are used only when converting users.
Namespace V40toV53

    ''' <summary>
    ''' V40 to V53 変換(Device)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

#Region "機能情報"

        ''' <summary>
        ''' DeviceをV4.0→V5.3へ変換する
        ''' </summary>
        ''' <param name="_Device">Deviceオブジェクト</param>
        ''' <returns>Deviceオブジェクト</returns>
        Public Overloads Shared Function DevicetoV53(ByVal _Device As V4.DataObjectV40.CDevice) As V4.DataObjectV53.CDevice
            ' Assigning to the function name sets the return value. Only these six fields carry
            ' over; every other V5.3 property keeps whatever the new object starts with.
            DevicetoV53 = New V4.DataObjectV53.CDevice With {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId
            }
        End Function

        ''' <summary>
        ''' DeviceDataをV5.3へ変換する
        ''' </summary>
        ''' <param name="source">V4.0のDeviceオブジェクト</param>
        ''' <returns>V5.3のDeviceオブジェクト</returns>
        Public Overloads Shared Function DataDatatoV53(ByVal source As V4.DataObjectV40.Device.CDeviceData _
                                                       , ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V4.DataObjectV53.Device.CDeviceData
            Dim dest As New V4.DataObjectV53.Device.CDeviceData
            'Address 
            dest.Address = New V4.DataObjectV53.Device.CAddress()
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = V4.DataConvertV53.UnityToUnity.V40toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            ' Authentication stays unset on dest when the source has none. When present, its user
            ' and track collections are converted only if non-null.
            If source.Authentication IsNot Nothing Then
                dest.Authentication = New V4.DataObjectV53.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V5.3 setting.
                ' AuthSetting must be non-null, because ConvertItem reads its members without
                ' checks.
                dest.Authentication.AuthSetting = V4.DataConvertV53.UnityToUnity.V40toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = V4.DataConvertV53.UnityToUnity.V40toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = V4.DataConvertV53.UnityToUnity.V40toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return dest
        End Function

#End Region


    End Class

End Namespace
