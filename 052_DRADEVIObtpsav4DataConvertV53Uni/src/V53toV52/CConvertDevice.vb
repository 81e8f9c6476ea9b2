' Creates V52 device objects from V53 ones. DeviceToV52 copies identity fields, while
' DataDataToV52 builds the address and authentication parts through the per-area V53toV52
' converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V53toV52

    Public Class CConvertDevice

        ''' <summary>
        ''' The new CDevice gets only six fields: firmware version, host and MAC address, model
        ''' name, SysName and SysObjectId.
        ''' </summary>
        Public Overloads Shared Function DeviceToV52(ByVal _Device As DataObjectV53.CDevice) As CDevice
            Dim oDevice As New CDevice
            With oDevice

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return oDevice

        End Function

        Public Overloads Shared Function DataDataToV52(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As CDeviceData

            Dim oDeviceData As New CDeviceData
            ' The Address object is created unconditionally, so the result always has one. Each
            ' sub-collection is filled only when the source provides it.
            oDeviceData.Address = New DataObjectV52.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    oDeviceData.Address.AbbrCollection = V53toV52.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = V53toV52.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = V53toV52.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If
            ' Authentication is converted only when present in the source. _AppOption is used only
            ' in this branch and must not be Nothing here.
            If Not _DeviceData.Authentication Is Nothing Then
                oDeviceData.Authentication = New DataObjectV52.Device.CAuthentication
                Dim bConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                With oDeviceData.Authentication
                    ' With Nothing as dest, ConvertItem creates the setting.
                    ' BulkFunctionConvertUserSelect controls what a UserSelect track type turns
                    ' into.
                    .AuthSetting = V53toV52.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bConvertUserSelect)
                End With
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    oDeviceData.Authentication.UserCollection = V53toV52.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' IsMonochrome is consumed only by the track collection conversion.
                    oDeviceData.Authentication.TrackCollection = V53toV52.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return oDeviceData

        End Function


    End Class
End Namespace
