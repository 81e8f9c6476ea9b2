' Converts V74 device identity and device data into new V345 objects. DeviceToV345 copies the
' identifying fields of a device. DataDataToV345 assembles address and authentication data by
' delegating each part to the matching converter in the V74toV345 namespaces, skipping parts the
' source lacks. The application options are passed through so the authentication converters can
' apply the user's conversion choice.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV345
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV345

    ''' <summary>
    ''' Copy from V74toV30
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Copy from V74toV30
        ''' </summary>
        Public Shared Function DeviceToV345(ByVal _Device As DataObjectV74.CDevice) As CDevice
            ' Only these six identity fields are carried over; every other member of the new
            ' device keeps whatever its constructor gives it.
            Dim dst As New CDevice
            With dst
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return dst
        End Function
 

        ''' <summary>
        ''' Copy from V74toV30
        ''' </summary>
        Public Shared Function DataDataToV345(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As CAppOption) As Device.CDeviceData

            Dim dstDeviceData As New Device.CDeviceData()

            'Address
            dstDeviceData.Address = New Device.CAddress
            ' An Address container is always created, even when the source has none, so the result
            ' never lacks one; each of its three collections is converted only when the source
            ' collection exists, otherwise it keeps the CAddress default.
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    dstDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    dstDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    dstDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' This is created only when the source has authentication data. The AuthSetting
                ' conversion that follows reads the source setting without a null check and passes
                ' Nothing so a fresh object is built. It also receives
                ' BulkFunctionConvertUserSelect, which decides whether a UserSelect track type
                ' becomes OnWithUserAuthentication or None, so _AppOption must be non-null on this
                ' path.
                dstDeviceData.Authentication = New Device.CAuthentication

                ' start V60
                dstDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    ' Users receive the whole option object, while tracks are converted without
                    ' it.
                    dstDeviceData.Authentication.UserCollection = V74toV345.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    dstDeviceData.Authentication.TrackCollection = V74toV345.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
                ' end V60

            End If

            Return dstDeviceData

        End Function

    End Class

End Namespace
