' Builds new V521 device objects from existing ones. DeviceToV521 copies the six identity fields
' of a CDevice. DataDataToV521 assembles a new CDeviceData by handing the address and user
' authentication parts to the per-area converters in this namespace. Parts missing from the source
' are skipped rather than created, except the address container, which is always present in the
' result.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v2
Namespace V52toV422
    ''' <summary>
    ''' 変換元CDeviceクラスより、
    ''' 変換先CDeviceクラスへの値渡し
    ''' 各プロパティは、まず、変換元と、変換先の型が等しいことを前提に実装している 
    ''' @Create 2011/02/14
    ''' @Update 
    ''' </summary>
    ''' <remarks>
    ''' 変換元CDeviceクラスより、
    ''' 変換先CDeviceクラスへの値渡し
    ''' 各プロパティは、まず、変換元と、変換先の型が等しいことを前提に実装している 
    ''' </remarks>
    Public Class CConvertDevice
        Public Shared Function DeviceToV521(ByVal _Device As DataObjectV521.CDevice) As DataObjectV521.CDevice
            Dim retvalDevice As New DataObjectV521.CDevice
            With retvalDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            DeviceToV521 = retvalDevice
        End Function
        ''' <summary>
        ''' DeviceData->DeviceDataに変換する
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV521( _
              ByVal _DeviceData As CDeviceData _
            , ByVal _AppOption As Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As CDeviceData
            Dim retvalDeviceData As New CDeviceData
            ' The result always gets a CAddress, even when the source has none. Each of its three
            ' collections is converted only when the source holds it, and otherwise stays at its
            ' default.
            retvalDeviceData.Address = New CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    retvalDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    retvalDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    retvalDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                retvalDeviceData.Authentication = New CAuthentication

                ' This option decides how ConvertItem treats a "UserSelect" track type: True turns
                ' it into "OnWithUserAuthentication", False into "None". _AppOption must therefore
                ' be non-null whenever the source has authentication data.
                Dim _NeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' AuthSetting is converted without a null check, and passing Nothing as dest makes
                ' ConvertItem build a fresh object.
                retvalDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _NeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    retvalDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    retvalDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            DataDataToV521 = retvalDeviceData
        End Function
    End Class

End Namespace
