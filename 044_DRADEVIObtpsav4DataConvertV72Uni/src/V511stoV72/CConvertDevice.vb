' Builds V72 device objects from their V511s counterparts. DevicetoV72 copies the device identity
' fields. DataDatatoV72 assembles the address book and authentication data by handing each
' populated source part to the matching converter in the V511stoV72 namespace. The application
' options and the monochrome flag go only to the user and track converters that take them.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV72
    Public Class CConvertDevice
        ''' <summary>
        ''' CDeviceを変換する
        ''' </summary>
        ''' <param name="_Device">CDevice</param>
        ''' <returns>CDevice</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV511s.CDevice) As V72.CDevice
            ' Only six identity values are carried over. Any other V72.CDevice members stay as a
            ' new instance has them.
            Dim objDevice As New V72.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        ''' <summary>
        ''' CDeviceDataを変換(Memory->V72)
        ''' </summary>
        ''' <param name="_DeviceData">変換元のCDeviceData</param>
        ''' <param name="oAppOption"></param>
        ''' <returns>変換したCDeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V72.Device.CDeviceData
            ' The result is always a new object, and the source is only read.
            Dim objDeviceData As New V72.Device.CDeviceData
            'アドレス帳
            objDeviceData.Address = New V72.Device.CAddress()
            ' An Address object is attached even when the source has none, so callers always
            ' receive one. Each of the three collections is converted only when the source holds
            ' it; otherwise the new V72.CAddress keeps its own value.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    objDeviceData.Address.AbbrCollection = V511stoV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = V511stoV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = V511stoV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays unset when the source has none.
            If _DeviceData.Authentication IsNot Nothing Then

                objDeviceData.Authentication = New V72.Device.CAuthentication
                ' Nothing is passed as the target, so CAuthSetting.ConvertItem creates a fresh V72
                ' setting and returns it.
                objDeviceData.Authentication.AuthSetting = V511stoV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user converter receives the application options, and only the track
                    ' converter receives IsMonochrome.
                    objDeviceData.Authentication.UserCollection = V511stoV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = V511stoV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return objDeviceData
        End Function

    End Class

End Namespace
