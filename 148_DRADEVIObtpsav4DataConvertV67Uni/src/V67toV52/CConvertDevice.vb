' Builds V52 device objects from V67 ones. DeviceToV52 copies six identifying fields.
' DataDataToV52 assembles V52 device data by handing each section present in the source to its
' converter: address abbreviations, groups and program keys first, then authentication settings,
' users and tracks. A section that is Nothing in the source is skipped, and the V52 property keeps
' whatever the new object gives it. The one exception is Address, which is always created.
Namespace V67toV52
Public Class CConvertDevice

    Public Shared Function DeviceToV52(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) _
    As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
        Dim strDest As New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
        With strDest
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return strDest
    End Function
    Public Shared Function DataDataToV52(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData, _
                                         ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData
        Dim strRes As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData
        Dim bolResult As Boolean

        '20141020
        strRes.Address = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAddress()

        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                strRes.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV52.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            '20141020
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                strRes.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV52.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                strRes.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV52.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        If _DeviceData.Authentication IsNot Nothing Then


            ' Authentication is only created when the source has it; otherwise it stays as the new
            ' CDeviceData leaves it.
            strRes.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAuthentication

            ' This option decides, inside ConvertItem, whether a UserSelect track type becomes
            ' OnWithUserAuthentication or None.
            bolResult = _AppOption.BulkFunctionConvertUserSelect

            With strRes.Authentication

                ' Nothing is passed as dest, so ConvertItem builds a new V52 setting and returns
                ' it.
                .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV52.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bolResult)


            End With
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                strRes.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV52.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                strRes.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV52.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If

        End If

        Return strRes

    End Function
  
End Class
End Namespace
