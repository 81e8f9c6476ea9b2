' Converts a V34 device record and its device data into new V422 objects. Simple fields are copied
' directly. Address, authentication settings, users and tracks are handed to the per-area
' converters under UnityToUnity.V34toV422. Each call builds fresh V422 objects and leaves the
' source unchanged.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV422

Namespace V34toV422
Public Class CConvertDevice

#Region "CDevice"
	''' <summary>
	''' Copies the six identity fields one to one; _Device must not be Nothing.
	''' </summary>
	Public Overloads Shared Function DeviceToV422(ByVal _Device As DataObjectV34.CDevice) As DataObjectV422.CDevice

        Dim retData As New DataObjectV422.CDevice

        retData.FWVersion = _Device.FWVersion
        retData.HostAddress = _Device.HostAddress
        retData.MacAddress = _Device.MacAddress
        retData.ModelName = _Device.ModelName
        retData.SysName = _Device.SysName
        retData.SysObjectId = _Device.SysObjectId

		Return retData

	End Function
#End Region

#Region "CDeviceData"
    ''' <summary>
    ''' The V422 Address object is always created, even when the source has no address, while
    ''' Authentication stays unset whenever the source has none.
    ''' </summary>
    Public Shared Function DataDataToV422(ByVal source As DataObjectV34.Device.CDeviceData) As DataObjectV422.Device.CDeviceData

		'データ領域
        Dim retData As New DataObjectV422.Device.CDeviceData

		'■Addressクラス
        retData.Address = New DataObjectV422.Device.CAddress
        If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
            '★短縮アドレス
            '-短縮アドレスリスト
            retData.Address.AbbrCollection = UnityToUnity.V34toV422.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If
		'■Authenticationクラス

		'Nothing 判定で変換処理をスキップ
        If source.Authentication IsNot Nothing Then
            retData.Authentication = New DataObjectV422.Device.CAuthentication
            '認証設定
            retData.Authentication.AuthSetting = UnityToUnity.V34toV422.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            If source.Authentication.UserCollection IsNot Nothing Then
                retData.Authentication.UserCollection = UnityToUnity.V34toV422.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
            End If
            If source.Authentication.TrackCollection IsNot Nothing Then
                retData.Authentication.TrackCollection = UnityToUnity.V34toV422.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

		Return retData

	End Function
#End Region

End Class
End Namespace
