' Converts top-level device objects from V421 to V32. DeviceToV32 copies the identifying fields
' into a new V32 device. DataDataToV32 builds V32 device data by sending the address and
' authentication sections through the Address and UserAuth converter classes. Neither method keeps
' or changes shared state.
Imports DRADEVIO.bt.psa.v3

Namespace V421toV32
    Public Class CConvertDevice

        ''' <summary>
        ''' Deviceのコンバート
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns>DeviceV32型</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV32(ByVal _Device As DataObjectV421.CDevice) As DataObjectV32.CDevice
            ' --- Deviceインスタンス生成 ---
            Dim deviceResult As New DataObjectV32.CDevice
            ' Only these six identifying fields are copied. Any other member of the new device
            ' keeps the value its constructor gives.
            With deviceResult
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return deviceResult
        End Function

        ''' <summary>
        ''' DeviceDataのコンバート
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV32(ByVal _DeviceData As DataObjectV421.Device.CDeviceData) As DataObjectV32.Device.CDeviceData
            ' A new result is built on every call; the source object is only read.
            Dim deviceDataResult As New DataObjectV32.Device.CDeviceData

            ' --- DeviceData Addressインスタンス生成 ---
            deviceDataResult.Address = New DataObjectV32.Device.CAddress
            ' Address is created even when the source has none, so the result's Address is never
            ' Nothing. Each address collection is converted only when present, otherwise it stays
            ' at the new object's default.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    deviceDataResult.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    deviceDataResult.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    deviceDataResult.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is created only when the source has one. Otherwise the result keeps
            ' whatever the V32 constructor sets.
            If _DeviceData.Authentication IsNot Nothing Then
                deviceDataResult.Authentication = New DataObjectV32.Device.CAuthentication()
                ' Passing Nothing as dest makes ConvertItem create a new AuthSetting. The source
                ' AuthSetting itself is not checked for Nothing before its members are read.
                deviceDataResult.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    deviceDataResult.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    deviceDataResult.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return deviceDataResult
        End Function

    End Class
End Namespace
