' Converts device objects from the V31 data model into newly created objects of the V612 model.
' DevicetoV612 copies a device's identity fields. DataDatatoV612 rebuilds device data: it creates
' the target containers itself and passes each nested collection or setting to the matching Shared
' converter under Address or UserAuth. Every method is Shared and keeps no state, so the calls can
' come in any order.
Option Strict Off
Option Explicit On 

''' <summary>
''' v3.1ëŒÕv3.1.2ÆÌŒÝŠ·•ÏŠ·ƒNƒ‰ƒX
''' </summary>
''' <remarks></remarks>
Namespace V31toV612
Public Class CConvertDevice

#Region "Device"
    '''<summary>
    ''' CDevice‚ğ•ÏŠ·
    '''</summary>   
    '''<param name="_Device">•ÏŠ·‚·‚éCDeviceƒIƒuƒWƒFƒNƒg</param>
    '''<remarks></remarks>
    Public Shared Function DevicetoV612(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice
        ' _Device is read without a null check, so the caller must pass a non-null device; the six
        ' fields are copied as they are, with no conversion.
        Dim obj3Device As New DRADEVIO.bt.psa.v4.DataObjectV612.CDevice
        obj3Device.FWVersion = _Device.FWVersion
        obj3Device.HostAddress = _Device.HostAddress
        obj3Device.MacAddress = _Device.MacAddress
        obj3Device.ModelName = _Device.ModelName
        obj3Device.SysName = _Device.SysName
        obj3Device.SysObjectId = _Device.SysObjectId

        Return obj3Device
    End Function
#End Region

#Region "DeviceData"
    ''' <summary>
    ''' v3.1.2‚ÌDeviceData‚©‚çv3.1‚ÌDatad‚ÖƒCƒ“ƒ|[ƒg(“úİİ’è‚Í‚Åƒf[ƒ^‚É“¯‚¶‚Á‚½‚ç§Œä‚Å‘ÎŞ‚و‚ÁQ)
    ''' </summary>
    ''' <param name="source">v3.1.2‚ÌDeviceData</param>
    ''' <param name="oAppOption">AppOption</param>
    ''' <returns>CDeviceData</returns>
    ''' <remarks>‰^— Œ[ ECO</remarks>
    Public Shared Function DataDatatoV612(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData
        Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData

        '---Address(v3.1‚Ìˆ—‚Ì‚Ü‚Ü)
        obj.Address = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.CAddress
        If Nothing IsNot source.Address AndAlso Nothing IsNot source.Address.AbbrCollection Then
            obj.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        '---Authentication(v3.1‚Ìˆ—‚Ì‚Ü‚Ü)
        If Nothing IsNot source.Authentication Then
            obj.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create a fresh setting; AuthSetting is
            ' converted whenever Authentication exists.
            obj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            If Nothing IsNot source.Authentication.UserCollection Then
                ' oAppOption reaches only the user conversion; a missing user or track collection
                ' leaves that target collection unassigned rather than empty.
                obj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            If Nothing IsNot source.Authentication.TrackCollection Then
                obj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return obj
    End Function

#End Region

End Class
End Namespace
