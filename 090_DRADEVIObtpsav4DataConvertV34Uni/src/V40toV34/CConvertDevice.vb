' Converts V40 device data objects into their V34 counterparts. DeviceToV34 copies six identity
' fields into a new V34 CDevice. DataDataToV34 builds a new V34 CDeviceData section by section: it
' fills the address abbreviations when the source has them, and it builds the authentication part
' only when the source has one. That part is passed to CAuthSetting.ConvertItem for the settings
' and to the user and track CreateCollection calls for the lists.
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.DeviceManagement
Namespace V40toV34
    ''' <summary>
    ''' Deviceオブジェクトへの変換クラス
    ''' </summary>
    Public Class CConvertDevice
#Region "Public Method"
        ''' <summary>
        ''' Deviceオブジェクトの変換処理
        ''' </summary>
        ''' <param name="_Device">変換元データオブジェクト</param>
        ''' <returns name="_objdest">変換先データオブジェクト</returns>
        Public Shared Function DeviceToV34(ByVal _Device As DataObjectV40.CDevice) As DataObjectV34.CDevice
            ' A new V34 object is created on every call, and only the six fields below are copied.
            ' Any other member keeps whatever the V34 constructor gives it.
            Dim strDevice As New DataObjectV34.CDevice()
            strDevice.FWVersion = _Device.FWVersion
            strDevice.HostAddress = _Device.HostAddress
            strDevice.MacAddress = _Device.MacAddress
            strDevice.ModelName = _Device.ModelName
            strDevice.SysName = _Device.SysName
            strDevice.SysObjectId = _Device.SysObjectId
            Return strDevice
        End Function
        ''' <summary>
        ''' DeviceDataテーブル変換
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <returns name="_objdest">変換先データオブジェクト</returns>
        Public Shared Function DataDataToV34(ByVal source As DataObjectV40.Device.CDeviceData) As DataObjectV34.Device.CDeviceData
            Dim dest As New DataObjectV34.Device.CDeviceData

            ' Address is created even when the source has none, so callers always get a non-null
            ' Address. Its AbbrCollection is set only when both the source Address and its
            ' collection exist.
            dest.Address = New DataObjectV34.Device.CAddress()
            '宛先帳票
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            '認証
            If source.Authentication IsNot Nothing Then
                dest.Authentication = New DataObjectV34.Device.CAuthentication()
                ' Passing Nothing makes ConvertItem allocate a new V34 CAuthSetting. ConvertItem
                ' reads source.Authentication.AuthSetting and its nested parts without null
                ' checks, so they must be present whenever Authentication is.
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            ' When the source has no Authentication, dest.Authentication is left as the new object
            ' set it.
            Return dest
        End Function
#End Region
    End Class
End Namespace
