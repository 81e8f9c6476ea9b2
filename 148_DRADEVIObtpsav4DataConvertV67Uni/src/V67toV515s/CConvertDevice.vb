' Two entry points turn V67 device data into V515s form: one copies identity fields, the other
' assembles device data by handing each address and authentication collection to its own
' converter. Sections absent in the source are skipped, except that the address container is
' always created. The application options reach only the authentication part, where they steer the
' track type and the user conversion.
Imports DataObjectV67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DataObjectV515s = DRADEVIO.bt.psa.v4.DataObjectV515s
Imports TerminalInfo = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.TerminalInfoS
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
Imports UnityToUnity = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity

Namespace V67toV515s
    ''' <summary>
    ''' Converts saved device identity and device data from the V67 format to the V515s format. Each
    ''' call builds new V515s objects and does not change the V67 input.
    ''' </summary>
    Public Class CConvertDevice

#Region "Device v63toV515s"

        ''' <summary>
        ''' Copies the six identity fields one to one; any other CDevice members keep whatever the
        ''' new V515s object starts with.
        ''' </summary>
        Public Shared Function DevicetoV515s(ByVal _Device As DataObjectV67.CDevice) As DataObjectV515s.CDevice
            Dim _DeviceV515s As New DataObjectV515s.CDevice
            _DeviceV515s.FWVersion = _Device.FWVersion
            _DeviceV515s.HostAddress = _Device.HostAddress
            _DeviceV515s.MacAddress = _Device.MacAddress
            _DeviceV515s.ModelName = _Device.ModelName
            _DeviceV515s.SysName = _Device.SysName
            _DeviceV515s.SysObjectId = _Device.SysObjectId
            Return _DeviceV515s
        End Function

        Public Shared Function DataDatatoV515s(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As AppOption) As DataObjectV515s.Device.CDeviceData

            Dim _DeviceDataV515s As New DataObjectV515s.Device.CDeviceData

            ' Created before the Nothing check, so the result always has an address object, with
            ' only the collections present in the source filled in.
            _DeviceDataV515s.Address = New DataObjectV515s.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV515s.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV515s.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV515s.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If _DeviceData.Authentication IsNot Nothing Then
                ' _AppOption is read in this branch, so it must not be Nothing when the source
                ' carries authentication data.
                _DeviceDataV515s.Authentication = New DataObjectV515s.Device.CAuthentication

                Dim bIsNeedTrack As Boolean
                ' This option decides what a "UserSelect" track type becomes, because the V515s
                ' format has no user-select choice.
                bIsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

                ' Nothing is passed as the destination so a new setting is built; in it a V67
                ' "DeviceAndServer" auth type becomes the source's default auth type and
                ' "DeviceAndExtServer" becomes "Device", while a "UserSelect" track type becomes
                ' "OnWithUserAuthentication" when the option is True, else "None".
                _DeviceDataV515s.Authentication.AuthSetting = UnityToUnity.V67toV515s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceDataV515s.Authentication.UserCollection = UnityToUnity.V67toV515s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV515s.Authentication.TrackCollection = UnityToUnity.V67toV515s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceDataV515s
        End Function

#End Region

    End Class
End Namespace
