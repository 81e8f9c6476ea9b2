' Builds V611 device objects. DevicetoV611 copies a device's identity fields, and DataDatatoV611
' assembles V611 device data by passing each V60 address and authentication part to its own
' converter. Source parts that are Nothing are skipped, so the matching V611 members keep the
' values a newly created object starts with.
#Region " Imports "
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
#End Region

Namespace V60toV611

    Public Class CConvertDevice

#Region " Device "

        ''' <summary>
        ''' Takes an object that is already V611 and returns a new V611 device holding only
        ''' FWVersion, HostAddress, MacAddress, ModelName, SysName and SysObjectId from it. Every
        ''' other member is left as a newly created CDevice has it.
        ''' </summary>
        Public Shared Function DevicetoV611(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice

            Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            Return objDevice

        End Function

#End Region

#Region " DeviceData "

        Public Shared Function DataDatatoV611(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData

            Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData

            ' Address is always created, even when the source has none. Callers therefore get a
            ' non-Nothing Address whose collections stay unset unless the matching V60 collection
            ' exists.
            objDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAddress
            'AbbrCollection
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objDeviceData.Address.AbbrCollection = UnityToUnity.V60toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'GroupAbbrCollection
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = UnityToUnity.V60toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'ProgramKeyCollection
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = UnityToUnity.V60toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is built only when the source has one. AuthSetting is converted
                ' with Nothing as the destination, so the converter creates it. The AppOption's
                ' BulkFunctionConvertUserSelect value is passed as the Boolean that decides how a
                ' UserSelect track type is mapped, which means _AppOption must not be Nothing once
                ' authentication data is present.
                objDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAuthentication

                '認証機能建替え対応
                Dim convertauth As Boolean = _AppOption.BulkFunctionConvertUserSelect
                'AuthSetting
                objDeviceData.Authentication.AuthSetting = UnityToUnity.V60toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, convertauth)

                'UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Users receive both the AppOption and the monochrome flag, while tracks in
                    ' the next step receive only the monochrome flag.
                    objDeviceData.Authentication.UserCollection = UnityToUnity.V60toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                'TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = UnityToUnity.V60toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return objDeviceData

        End Function

#End Region

    End Class

End Namespace
