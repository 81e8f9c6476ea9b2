' Builds V72 device objects for the V70-to-V72 conversion. DevicetoV72 copies device identity
' fields into a fresh instance. DataDatatoV72 assembles V72 device data by passing each address
' and authentication part that is present to its own V70toV72 converter. It also hands on the app
' options and monochrome flag that the user and track converters take.
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V70toV72
    Public Class CConvertDevice
        ''' <summary>
        ''' Takes an object that is already of the V72 type and returns a new instance holding only
        ''' these six identity fields; every other member keeps the default of a new CDevice.
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV72.CDevice) As DataObjectV72.CDevice

            Dim _DeviceV72 As New DataObjectV72.CDevice()
            _DeviceV72.FWVersion = _Device.FWVersion
            _DeviceV72.HostAddress = _Device.HostAddress
            _DeviceV72.MacAddress = _Device.MacAddress
            _DeviceV72.ModelName = _Device.ModelName
            _DeviceV72.SysName = _Device.SysName
            _DeviceV72.SysObjectId = _Device.SysObjectId
            Return _DeviceV72

        End Function

        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV70.Device.CDeviceData, ByVal _AppOption As PluginInterface.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData
            Dim _DeviceDataV72 As New DataObjectV72.Device.CDeviceData
            ' Address is always created, so the result has a V72 address container even when the
            ' source has none; collections missing from the source stay unset.
            _DeviceDataV72.Address = New DataObjectV72.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV72.Address.AbbrCollection = DataConvertV72.UnityToUnity.V70toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV72.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V70toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV72.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V70toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is replaced only when the source has one; otherwise it keeps whatever
            ' a new CDeviceData provides.
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDataV72.Authentication = New DataObjectV72.Device.CAuthentication

                ' This option decides how a source track type of UserSelect is resolved inside
                ' CAuthSetting.ConvertItem: True gives OnWithUserAuthentication and False gives
                ' None.
                Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Nothing is passed as the destination so that ConvertItem allocates a fresh V72
                ' setting.
                _DeviceDataV72.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V70toV72.UserAuth.CAuthSetting.ConvertItem(
                    _DeviceData.Authentication.AuthSetting, Nothing _
                    , bIsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceDataV72.Authentication.UserCollection = DataConvertV72.UnityToUnity.V70toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV72.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V70toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _DeviceDataV72
        End Function

    End Class

End Namespace
