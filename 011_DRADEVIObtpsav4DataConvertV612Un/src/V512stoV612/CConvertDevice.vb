' Builds V612 device objects from V512 ones. DevicetoV612 copies only the device's identity
' fields. DataDatatoV612 assembles the device data by handing each address and authentication part
' to its own converter. It passes the app option on to the user converter and the monochrome flag
' on to the track converter. Both methods return newly created top-level objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common


Namespace V512stoV612
    Public Class CConvertDevice


#Region "Convert DevicetoV612"
        ''' <summary>
        ''' Convert Device to V612
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV612.CDevice
            ' Only these six fields are carried over, and every other member of the new device
            ' keeps its constructor default.
            Dim _DeviceNew As New DataObjectV612.CDevice
            With _DeviceNew
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _DeviceNew
        End Function
#End Region


#Region "Convert DataDatatoV612"

        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData
            Dim _DeviceDataNew As New DataObjectV612.Device.CDeviceData

            'Address
            _DeviceDataNew.Address = New DataObjectV612.Device.CAddress
            ' The V612 Address object is created even when the source has none, so the result
            ' always has a non-Nothing Address. Each collection is converted only when present and
            ' otherwise keeps whatever the new CAddress holds.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then _DeviceDataNew.Address.AbbrCollection = DataConvertV612.UnityToUnity.V512stoV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then _DeviceDataNew.Address.GroupAbbrCollection = DataConvertV612.UnityToUnity.V512stoV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then _DeviceDataNew.Address.ProgramKeyCollection = DataConvertV612.UnityToUnity.V512stoV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            'Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is created only when the source has one;
                ' otherwise the result keeps CDeviceData's default for it.
                _DeviceDataNew.Authentication = New DataObjectV612.Device.CAuthentication

                Dim _DeviceDataTemp As DataObjectV512s.Device.UserAuth.CAuthSetting
                ' Starting from Nothing makes ConvertItem create a fresh V612 setting. ConvertItem
                ' reads the source AuthSetting's members directly, so that setting must be
                ' non-Nothing whenever Authentication is.
                Dim _DeviceDataNewTemp As DataObjectV612.Device.UserAuth.CAuthSetting = Nothing
                _DeviceDataTemp = _DeviceData.Authentication.AuthSetting
                _DeviceDataNew.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceDataTemp, _DeviceDataNewTemp)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then _DeviceDataNew.Authentication.UserCollection = DataConvertV612.UnityToUnity.V512stoV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then _DeviceDataNew.Authentication.TrackCollection = DataConvertV612.UnityToUnity.V512stoV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

            Return _DeviceDataNew
        End Function

#End Region

    End Class
End Namespace
