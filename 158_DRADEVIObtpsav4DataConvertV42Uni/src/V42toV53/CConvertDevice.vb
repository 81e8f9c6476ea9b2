' Converts a V4.2 device and its device data into V5.3 objects. DevicetoV53 copies the identifying
' fields, and DataDatatoV53 passes each address and authentication collection to its own
' converter, forwarding the app option to user conversion and the monochrome flag to track
' conversion.
Imports System
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV53.Address

Namespace V42toV53

    ''' <summary>
    ''' 端末用変換クラス
    ''' </summary>
    ''' <remarks></remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' CDeviceの変換
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function DevicetoV53(ByVal _Device As DataObjectV42.CDevice) As CDevice

        ' Only the six identifying fields are copied, and every call returns a new object.
        Dim DeviceData As New CDevice

        DeviceData.FWVersion = _Device.FWVersion
        DeviceData.HostAddress = _Device.HostAddress
        DeviceData.MacAddress = _Device.MacAddress
        DeviceData.ModelName = _Device.ModelName
        DeviceData.SysName = _Device.SysName
        DeviceData.SysObjectId = _Device.SysObjectId

        Return DeviceData

    End Function

    ''' <summary>
    ''' CDeviceDataの変換
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, _
                                                   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                   ByVal IsMonochrome As Boolean) _
                                                   As Device.CDeviceData

        Dim DeviceData As New Device.CDeviceData

        'Addressをセットする
        DeviceData.Address = New Device.CAddress

        ' Address is created even when the source has none, so the result always carries one; each
        ' collection is converted only when present, and otherwise the new CAddress keeps its own
        ' value.
        If (_DeviceData.Address IsNot Nothing) Then
            ' Abbreviated entries go through CreateCollection, which drops entries in the filtered
            ' send modes, while group entries and program keys use Convert and keep every entry.
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                'Addressの短縮変換をおこなう
                DeviceData.Address.AbbrCollection() = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                'AddressのグループAbbr変換をおこなう
                DeviceData.Address.GroupAbbrCollection() = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                'AddressのProgramKey変換をおこなう
                DeviceData.Address.ProgramKeyCollection() = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, Authentication is created only when the source has it; with no source
        ' authentication, the result's Authentication stays as the new CDeviceData holds it.
        If (_DeviceData.Authentication IsNot Nothing) Then
            DeviceData.Authentication = New Device.CAuthentication()
            ' AuthSetting is converted unconditionally, and Nothing is passed so the converter
            ' allocates the result.
            DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                'UserAuth変換をおこなう
                DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                'TrackAuthの変換をおこなう
                DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return DeviceData

    End Function


End Class

End Namespace
