' Converts device-level data from the V401 data objects to V52. Devicetov52 copies the identifying
' fields of a device into a new V52 device. DataDatatov52 builds a new V52 device data object and
' hands each address and authentication collection to its own converter class, skipping any part
' the source lacks.
Option Strict On
Option Explicit On

Namespace V401tov52

    ''' <summary>
    ''' デバイスクラスの管理する、V4.01以前のクラスをV5.2に変換する。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

#Region "Public Method"

        ''' <summary>
        ''' パラメーターデータをV5.2に変換する
        ''' </summary>
        ''' <param name="_Device">変換対象のクラス</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Devicetov52(ByVal _Device As DataObjectV401.CDevice) As DataObjectV52.CDevice

            ' Only these six fields are carried over; every other member of the V52 device keeps
            ' the value its constructor gives it.
            Dim _V52 As New DataObjectV52.CDevice
            _V52.FWVersion = _Device.FWVersion
            _V52.HostAddress = _Device.HostAddress
            _V52.MacAddress = _Device.MacAddress
            _V52.ModelName = _Device.ModelName
            _V52.SysName = _Device.SysName
            _V52.SysObjectId = _Device.SysObjectId
            Return _V52

        End Function

        ''' <summary>
        ''' ユーザーデータ変換
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="_AppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatov52(ByVal _DeviceData As DataObjectV401.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As _
                                            DataObjectV52.Device.CDeviceData

            Dim _DeviceData52 As New DataObjectV52.Device.CDeviceData()
            ' The address container is always created, even when the source has no address, so the
            ' result's Address is never Nothing. Each sub-collection keeps its constructor default
            ' unless the matching source collection exists.
            _DeviceData52.Address = New DataObjectV52.Device.CAddress()

            If Not _DeviceData.Address Is Nothing Then

                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceData52.Address.AbbrCollection = UnityToUnity.V401tov52.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceData52.Address.GroupAbbrCollection = UnityToUnity.V401tov52.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceData52.Address.ProgramKeyCollection = UnityToUnity.V401tov52.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has one, so it can be
            ' Nothing in the result.
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceData52.Authentication = New DataObjectV52.Device.CAuthentication
                ' Nothing is passed as the destination, so ConvertItem builds a new V52 auth
                ' setting. AuthSetting itself is not checked for Nothing here, so the source must
                ' supply one.
                _DeviceData52.Authentication.AuthSetting = UnityToUnity.V401tov52.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The user collection converter is the only one here that receives the
                    ' application options.
                    _DeviceData52.Authentication.UserCollection = UnityToUnity.V401tov52.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceData52.Authentication.TrackCollection = UnityToUnity.V401tov52.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceData52

        End Function

#End Region ' Public Method

    End Class

End Namespace
