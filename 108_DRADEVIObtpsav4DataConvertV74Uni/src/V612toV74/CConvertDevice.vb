' Converts top-level device records into V74 objects. DevicetoV74 makes a fresh device object and
' copies its identification fields. DataDatatoV74 builds the device data by handing the address
' book and authentication parts to the per-area converters in the Address and UserAuth namespaces.
' It also passes the application options and the monochrome flag through to the user and track
' converters. Source parts that are Nothing are skipped, leaving the matching part of the result
' as the new object set it.
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V612toV74
    ''' <summary>
    ''' 機器の情報クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CConvertDevice

#Region "#Device変換"
        ''' <summary>
        ''' Deviceクラスのコピー
        ''' </summary>
        ''' <param name="_Device">元データ</param>
        ''' <returns>先Device</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV74(ByVal _Device As DataObjectV74.CDevice) As DataObjectV74.CDevice

            ' Only six identity fields are copied into a new object. Every other member stays at
            ' the constructor's default, and the argument itself is not modified.
            Dim m_DevicetoV74 As New DataObjectV74.CDevice
            With m_DevicetoV74
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return m_DevicetoV74

        End Function
#End Region

#Region "#DeviceData変換"
        ''' <summary>
        ''' DeviceDataクラスのコピー
        ''' </summary>
        ''' <param name="_DeviceData">元データ</param>
        ''' <param name="_AppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">モノクロ機かどうか</param>
        ''' <returns>先DeviceData</returns>
        Public Shared Function DataDatatoV74(ByVal _DeviceData As DataObjectV612.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData

            Dim m_DeviceDatatoV74 As New DataObjectV74.Device.CDeviceData
            
			'機器のアドレス帳
			m_DeviceDatatoV74.Address = New DataObjectV74.Device.CAddress
			' Address is created before this check, so the result always has an address book
			' object even when the source has none. Each of the three collections is converted
			' only when present; otherwise it keeps the default of the new CAddress.
			If _DeviceData.Address IsNot Nothing Then
                With m_DeviceDatatoV74.Address
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then : .AbbrCollection = DataConvertV74.UnityToUnity.V612toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection) : End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then : .GroupAbbrCollection = DataConvertV74.UnityToUnity.V612toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection) : End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then : .ProgramKeyCollection = DataConvertV74.UnityToUnity.V612toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection) : End If
                End With
            End If

			'認証設定
			If _DeviceData.Authentication IsNot Nothing Then
				' When the source has no authentication data, this block is skipped and
				' Authentication of the result stays as the new CDeviceData set it.
				m_DeviceDatatoV74.Authentication = New DataObjectV74.Device.CAuthentication
                ' This option decides how a TrackType of UserSelect is rewritten in
                ' CAuthSetting.ConvertItem: True maps it to OnWithUserAuthentication, False to
                ' None.
                Dim flg As Boolean = _AppOption.BulkFunctionConvertUserSelect
                With m_DeviceDatatoV74.Authentication
                    ' Nothing is passed as the destination, so ConvertItem creates a new V74
                    ' setting. AuthSetting is converted without a null check, unlike the two
                    ' collections below.
                    .AuthSetting = DataConvertV74.UnityToUnity.V612toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, flg)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        ' User conversion receives the full options and the monochrome flag, while
                        ' the track conversion below needs only the flag.
                        .UserCollection = DataConvertV74.UnityToUnity.V612toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = DataConvertV74.UnityToUnity.V612toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If

            Return m_DeviceDatatoV74

        End Function
#End Region


	End Class

End Namespace
