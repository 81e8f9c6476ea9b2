' Converts V67 device records into new V512s ones. Devicetov512s copies the device identity
' fields, while DataDatatov512s builds device data by handing the address and authentication parts
' to the per-type converters in Address and UnityToUnity.V67toV512s.UserAuth. Only the parts
' present in the source are converted.
Imports DataObjectV67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports DataObjectV512s = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports TerminalInfo = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.TerminalInfoS
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
Imports UnityToUnity = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity

Namespace V67toV512s
    ''' <summary>
    ''' Converts saved device identity and device data from the V67 format to the V512s format. Each
    ''' call builds new V512s objects and does not change the V67 input.
    ''' </summary>
    Public Class CConvertDevice

#Region "Device v63toV512s"

        ''' <summary>
        ''' Copies six identity fields one to one; _Device must not be Nothing, as its members are
        ''' read without a check.
        ''' </summary>
        Public Shared Function Devicetov512s(ByVal _Device As DataObjectV67.CDevice) As DataObjectV512s.CDevice
            Dim _Devicev512s As New DataObjectV512s.CDevice
            _Devicev512s.FWVersion = _Device.FWVersion
            _Devicev512s.HostAddress = _Device.HostAddress
            _Devicev512s.MacAddress = _Device.MacAddress
            _Devicev512s.ModelName = _Device.ModelName
            _Devicev512s.SysName = _Device.SysName
            _Devicev512s.SysObjectId = _Device.SysObjectId
            Return _Devicev512s
        End Function

        ''' <summary>
        ''' The address part is always created, but authentication is only created when the source
        ''' has one, and _AppOption is only read in that case.
        ''' </summary>
        Public Shared Function DataDatatov512s(ByVal _DeviceData As DataObjectV67.Device.CDeviceData, ByVal _AppOption As AppOption) As DataObjectV512s.Device.CDeviceData

            Dim _DeviceDatav512s As New DataObjectV512s.Device.CDeviceData

            ' Created before the null check, so the result holds an address object even when the
            ' source has none; each collection missing in the source is left unassigned.
            _DeviceDatav512s.Address = New DataObjectV512s.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDatav512s.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDatav512s.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDatav512s.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDatav512s.Authentication = New DataObjectV512s.Device.CAuthentication

                Dim bIsNeedTrack As Boolean
                ' The user's option is passed on to ConvertItem as its third argument.
                bIsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

                ' Converted without a null check, so the source's AuthSetting is read whenever
                ' Authentication exists; Nothing is passed as the target, and the result comes
                ' from the return value.
                _DeviceDatav512s.Authentication.AuthSetting = UnityToUnity.V67toV512s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceDatav512s.Authentication.UserCollection = UnityToUnity.V67toV512s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDatav512s.Authentication.TrackCollection = UnityToUnity.V67toV512s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceDatav512s
        End Function

#End Region

    End Class
End Namespace
