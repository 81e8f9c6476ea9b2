' Builds V60 device objects from their V52 counterparts. DeviceToV60 copies the device identity
' fields, and DataDataToV60 converts the address book and user authentication data by handing each
' part to the matching converter class. Source parts that are Nothing are skipped rather than
' converted, and the rest of the V60 device data keeps whatever its constructor set.
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V52toV60.Common

Namespace V52toV60
    Public Class CConvertDevice

        Public Shared Function DeviceToV60(ByVal _Device As DataObjectV52.CDevice) As DataObjectV60.CDevice
            ' Always returns a new V60 device; only these six fields are carried over from the
            ' source.
            Dim dev As New DataObjectV60.CDevice

            dev.FWVersion = _Device.FWVersion
            dev.HostAddress = _Device.HostAddress
            dev.MacAddress = _Device.MacAddress
            dev.ModelName = _Device.ModelName
            dev.SysName = _Device.SysName
            dev.SysObjectId = _Device.SysObjectId


            Return dev
        End Function

        'V60
        Public Shared Function DataDataToV60(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData
            Dim _DeviceData60 As New DataObjectV60.Device.CDeviceData
            Dim bFlg As Boolean


            '// CAddress
            _DeviceData60.Address = New DataObjectV60.Device.CAddress
            ' The V60 Address container is created even when the source has none, so the result
            ' always has an Address; each collection inside it is converted only when its source
            ' collection exists.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceData60.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceData60.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceData60.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' When the source has no authentication data, Authentication on the result is left as
            ' the V60 constructor set it.
            If _DeviceData.Authentication IsNot Nothing Then

                _DeviceData60.Authentication = New DataObjectV60.Device.CAuthentication
                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem, where it decides
                ' how a UserSelect track type is resolved; passing Nothing as dest makes
                ' ConvertItem create a new setting.
                bFlg = _AppOption.BulkFunctionConvertUserSelect
                With _DeviceData60.Authentication
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bFlg)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If

            Return _DeviceData60
        End Function

    End Class
End Namespace
