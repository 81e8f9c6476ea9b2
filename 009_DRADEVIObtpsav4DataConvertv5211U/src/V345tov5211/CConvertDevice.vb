' Converts a device record and its data from the V345 model to the V5211 model by building new
' destination objects and handing each section to its own converter. Devicetov5211 copies the
' identifying fields. DataDatatov5211 walks the address and authentication sections and converts
' each sub-collection only when the source holds one. The application option and the monochrome
' flag are passed through unchanged to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V345tov5211

    Public Class CConvertDevice


        ''' <summary>
        ''' Returns a new device carrying the firmware version, host address, MAC address, model
        ''' name, system name and system object ID of the source.
        ''' </summary>
        Public Shared Function Devicetov5211(ByVal _Device As DataObjectV345.CDevice) As DataObjectV5211.CDevice
            Dim Dest As New DataObjectV5211.CDevice
            Dest.FWVersion = _Device.FWVersion
            Dest.HostAddress = _Device.HostAddress
            Dest.MacAddress = _Device.MacAddress
            Dest.ModelName = _Device.ModelName
            Dest.SysName = _Device.SysName
            Dest.SysObjectId = _Device.SysObjectId
            Return Dest
        End Function
        Public Shared Function DataDatatov5211( _
                            ByVal _DeviceData As DataObjectV345.Device.CDeviceData, _
                            ByVal _AppOption As CAppOption, _
                            ByVal IsMonochrome As Boolean) As Device.CDeviceData

            Dim Dest As New Device.CDeviceData

            '-----------------------------------------------
            ' Address
            '-----------------------------------------------
            Dest.Address = New Device.CAddress
            ' The destination always gets an Address object, even when the source has none.
            ' Authentication below is only assigned when the source provides one.
            If _DeviceData.Address IsNot Nothing Then

                ' Each address collection is converted only when present, so a missing source
                ' collection leaves whatever the new CAddress holds by default.
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    Dest.Address.AbbrCollection = V345tov5211.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    Dest.Address.GroupAbbrCollection = V345tov5211.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    Dest.Address.ProgramKeyCollection = V345tov5211.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '-----------------------------------------------
            ' Authentication 
            '-----------------------------------------------
            If _DeviceData.Authentication IsNot Nothing Then

                Dest.Authentication = New Device.CAuthentication

                With Dest.Authentication

                    ' ConvertItem reads its source's members directly, so the source
                    ' Authentication must carry an AuthSetting. Passing Nothing as the destination
                    ' makes ConvertItem create a fresh object, which is taken here from its return
                    ' value.
                    .AuthSetting = V345tov5211.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .UserCollection = V345tov5211.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = V345tov5211.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End With

            End If

            Return Dest

        End Function
    End Class

End Namespace
