' Builds V32 device objects from their V55 counterparts. DeviceToV32 copies a device's identity
' fields into a new object. DataDataToV32 assembles device data from the address book and
' authentication parts: it hands each sub-collection to its own converter and passes the
' authentication settings to UserAuth.CAuthSetting.ConvertItem. Both methods return newly created
' V32 objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Crypto

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Namespace V55toV32
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies only the six identity fields below; every other V32 device member keeps whatever
        ''' the constructor gives it.
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            Dim objReturn As New DRADEVIO.bt.psa.v3.DataObjectV32.CDevice()

            objReturn.FWVersion = _Device.FWVersion
            objReturn.HostAddress = _Device.HostAddress
            objReturn.MacAddress = _Device.MacAddress
            objReturn.ModelName = _Device.ModelName
            objReturn.SysName = _Device.SysName
            objReturn.SysObjectId = _Device.SysObjectId

            Return objReturn
        End Function
        Public Shared Function DataDataToV32(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData, _
        ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
            Dim objReturn As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData()

            '---Common: Address-------------------------------------------------------------------
            objReturn.Address = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.CAddress()

            ' The V32 Address is created even when the source has none, so the result always
            ' carries a non-null Address. Each of the three collections is converted only when its
            ' source is present; otherwise it is left as the new CAddress holds it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objReturn.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objReturn.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objReturn.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            '-------------------------------------------------------------------------------------

            '-------------------------------------------------------------------------------------
            'Common Default for V5.x
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it; otherwise it is not
                ' assigned here.
                objReturn.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.CAuthentication
                ' This application option decides how a "UserSelect" track type is resolved inside
                ' CAuthSetting.ConvertItem. _AppOption must therefore be non-null whenever
                ' authentication data exists.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem build a fresh V32 setting. Unlike the
                ' two collections below, the source AuthSetting is not checked for null.
                objReturn.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    objReturn.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objReturn.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If


            Return objReturn
        End Function

    End Class

End Namespace
