' Converts a V55 device and its data into new V521 objects. DeviceToV521 copies the device's
' identity fields. DataDataToV521 builds the address book and user authentication parts by handing
' each sub-collection to its own V55-to-V521 converter. It passes the app options and the
' monochrome flag down to the user and track converters that use them.
Namespace V55toV521
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new object that holds only these six identity fields; anything else on
        ''' the V521 device keeps its constructed default.
        ''' </summary>
        Public Shared Function DeviceToV521(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
            Dim Device As New DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
            With Device
                '--------------------------------------------------
                '// Copy from _Device to Device
                '--------------------------------------------------
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return Device
        End Function


        Public Shared Function DataDataToV521(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
            Dim DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData

            '--------------------------------------------------
            '// Address
            '--------------------------------------------------
            DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAddress
            ' The Address object is created even when the source has none, so the result always
            ' has an Address, possibly with no collections set. Each collection is converted only
            ' when present; otherwise it keeps the new CAddress's default.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '--------------------------------------------------------------
            '// User Authentication
            '--------------------------------------------------------------
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is created only when the source has one, so a V55
                ' device with no authentication data gives a V521 one where this method sets none.
                DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem build a new V521 setting.
                ' The source AuthSetting must be present, because ConvertItem reads its members
                ' directly.
                DeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' Only the track converter receives IsMonochrome, along with the same app
                    ' options that the user converter gets.
                    DeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If
            Return DeviceData
        End Function

    End Class

End Namespace
