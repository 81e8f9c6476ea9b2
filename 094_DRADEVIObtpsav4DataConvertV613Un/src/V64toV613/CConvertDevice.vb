' Converts device identity and device data from the V64 object model to the V613 model.
' DevicetoV613 copies six identity fields into a new object. DataDatatoV613 builds a new V613 data
' object and hands each part, the address collections and the authentication data, to converters
' in the Address and UserAuth namespaces. Each source part is converted only when it is present.
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Interface
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V64toV613
    Public Class CConvertDevice
        ''' <summary>
        ''' The input is already of the V613 type. Only the six identity fields are copied, and
        ''' every other field of the result keeps its default value.
        ''' </summary>
        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV613.CDevice) As DataObjectV613.CDevice
            Dim _tmpDeviceV64 As New DataObjectV613.CDevice
            _tmpDeviceV64.FWVersion = _Device.FWVersion
            _tmpDeviceV64.HostAddress = _Device.HostAddress
            _tmpDeviceV64.MacAddress = _Device.MacAddress
            _tmpDeviceV64.ModelName = _Device.ModelName
            _tmpDeviceV64.SysName = _Device.SysName
            _tmpDeviceV64.SysObjectId = _Device.SysObjectId

            Return _tmpDeviceV64
        End Function

        Public Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV64.Device.CDeviceData, _
                _AppOption As CAppOption, IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData

            Dim convertList As New DataObjectV613.Device.CDeviceData

            '----------------------
            ' Address
            '----------------------
            convertList.Address = New DataObjectV613.Device.CAddress
            ' The V613 Address object is created even when the source has none, so the result
            ' always carries an Address. Collections missing from the source stay at whatever
            ' CAddress sets by default.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    convertList.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    convertList.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    convertList.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '----------------------
            ' Authentication
            '----------------------
            If _DeviceData.Authentication IsNot Nothing Then
                ' When the source has no authentication data, Authentication keeps the CDeviceData
                ' default.
                convertList.Authentication = New DataObjectV613.Device.CAuthentication

                With convertList.Authentication
                    Dim IsBulkFuncConvertUserSel As Boolean
                    ' This option becomes the IsNeedTrack argument of CAuthSetting.ConvertItem,
                    ' which decides how a UserSelect track type is mapped. _AppOption must be
                    ' non-null whenever the source has authentication data.
                    IsBulkFuncConvertUserSel = _AppOption.BulkFunctionConvertUserSelect
                    ' Nothing is passed as dest, so ConvertItem creates a new V613 setting.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsBulkFuncConvertUserSel)

                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If

                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If

            Return convertList


        End Function

    End Class
End Namespace
