' Converts device objects from the v3 (V32) data model to the v4 (V53) one. DevicetoV53 copies the
' device identity values straight across. DataDatatoV53 builds a new device data object and hands
' the address book and user authentication parts to the converters under V32toV53.Address and
' V32toV53.UserAuth. The application options go only to the user conversion.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V32toV53
    ''' <summary>
	''' デバイス情報項目の型変換
	''' </summary>
	''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' 処理開始
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV32.CDevice) As v4.DataObjectV53.CDevice

            ' A fresh v4 object is built on every call; _Device must not be Nothing, since its
            ' members are read without a check.
            Dim oDevice As New v4.DataObjectV53.CDevice

            ' With Option Strict On, these six assignments compile only if each v4 property
            ' accepts the v3 type without a narrowing conversion.
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice

        End Function

        ''' <summary>
        ''' Device2データオブジェクトへの変換
        ''' </summary>
        ''' <param name="source">読込データ</param>
        ''' <returns>データオブジェクト</returns>
        ''' <remarks>読込データをデータオブジェクトへ変換する</remarks>
        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.CDeviceData

            Dim DestData As New v4.DataObjectV53.Device.CDeviceData
            ' Address is always created, even when the source has none, so callers always get a
            ' non-Nothing Address; its AbbrCollection is set only when the source has one.
            DestData.Address = New v4.DataObjectV53.Device.CAddress

            If Not source.Address Is Nothing Then
                ' アドレス帳簿変換
                If Not source.Address.AbbrCollection Is Nothing Then
                    ' CAbbr.CreateCollection returns a new v4 collection built from the source
                    ' collection.
                    DestData.Address.AbbrCollection = _
                        v4.DataConvertV67.UnityToUnity.V32toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

            End If

            ' Unlike Address, Authentication is created only when the source has it; otherwise
            ' this method leaves it unassigned.
            If Not source.Authentication Is Nothing Then
                DestData.Authentication = New v4.DataObjectV53.Device.CAuthentication
                ' Nothing is passed as dest, so CAuthSetting.ConvertItem allocates and fills a new
                ' v4 setting; it reads source.Authentication.AuthSetting without a check, so that
                ' setting must be present.
                DestData.Authentication.AuthSetting = _
                    v4.DataConvertV67.UnityToUnity.V32toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                'ユーザ認証 > ユーザー 型変換
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is used only here, by the user collection conversion.
                    DestData.Authentication.UserCollection = _
                        v4.DataConvertV67.UnityToUnity.V32toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                'ユーザー認証 > 部門 ユーザーグループ 型変換
                If Not source.Authentication.TrackCollection Is Nothing Then
                    DestData.Authentication.TrackCollection = _
                        v4.DataConvertV67.UnityToUnity.V32toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return DestData

        End Function

    End Class
End Namespace
