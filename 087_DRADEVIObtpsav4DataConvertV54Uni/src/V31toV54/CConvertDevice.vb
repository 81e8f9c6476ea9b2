' Converts a version 3.1 device record and its device data into the version 5.4 object model,
' building new V54 objects rather than filling existing ones. DevicetoV54 copies the identifying
' fields. DataDatatoV54 creates the address and authentication parts and hands the nested
' collections and auth settings to the per-type converters, passing the application option only to
' the user conversion. The shared CCommon helpers translate edit flags between the two enum
' versions and turn V31 string flags into Booleans; CAuthSetting relies on them for each of its
' flags.
Imports DRADEVIO.bt.psa.v4

Namespace V31toV54

    Public Class CConvertDevice

        ''' <summary>
        ''' Creates a new V54 device and copies the six identifying values across unchanged; _Device
        ''' must not be Nothing, because every field is read from it without a check.
        ''' </summary>
        Public Overloads Shared Function DevicetoV54(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DataObjectV54.CDevice
            Dim _CDevice As New DataObjectV54.CDevice()

            _CDevice.FWVersion = _Device.FWVersion
            _CDevice.HostAddress = _Device.HostAddress
            _CDevice.MacAddress = _Device.MacAddress
            _CDevice.ModelName = _Device.ModelName
            _CDevice.SysName = _Device.SysName
            _CDevice.SysObjectId = _Device.SysObjectId

            Return _CDevice

        End Function

        Public Overloads Shared Function DataDatatoV54(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV54.Device.CDeviceData
            Dim _DeviceData As New DataObjectV54.Device.CDeviceData()

            ' The address object is always created, so the result has a non-null Address even when
            ' the source had none; AbbrCollection is converted only when both the source address
            ' and its collection exist.
            _DeviceData.Address = New DataObjectV54.Device.CAddress()
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                _DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' Authentication stays Nothing on the result when the source has none. AuthSetting is
            ' given Nothing as its destination, so CAuthSetting.ConvertItem builds a new one, and
            ' each collection is converted only when present.
            If source.Authentication IsNot Nothing Then
                _DeviceData.Authentication = New DataObjectV54.Device.CAuthentication()
                _DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user conversion receives oAppOption.
                    _DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceData

        End Function

    End Class
End Namespace


Namespace V31toV54.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V31 edit flag to the V54 member of the same name. A value that matches no Case
        ''' leaves the local unassigned, so the V54 enum's default value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag
            Dim returnEditFlag As DataObjectV54.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    returnEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    returnEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    returnEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    returnEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    returnEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    returnEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    returnEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
            Return returnEditFlag
        End Function

        ''' <summary>
        ''' Turns a V31 string flag into a Boolean. An empty string gives False, and so does
        ''' Nothing, which VB compares equal to "". Any other text goes through VB's
        ''' string-to-Boolean conversion: "True" or "false" parse by name, a numeric string such as
        ''' "0" gives False and "1" gives True, and text that is neither throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim returnBoolean As Boolean
            If strParam = "" Then
                returnBoolean = False
            Else
                returnBoolean = CType(strParam, Boolean)
            End If
            Return returnBoolean

        End Function

    End Class
End Namespace
