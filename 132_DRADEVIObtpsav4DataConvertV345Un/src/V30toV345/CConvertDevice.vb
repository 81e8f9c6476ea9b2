' Converts V30 device data objects into new V345 device data objects. DeviceToV345 copies the six
' device identity fields into a fresh V345 device. DataDataToV345 builds a fresh V345 device data
' object. It always creates its Address and hands the abbreviation, auth setting, user and track
' parts to the matching V30toV345 converters in the Address and UserAuth namespaces. Neither
' method writes back to the source, and each call returns new objects that share no state with
' earlier calls.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV345
    ''' <summary>
    ''' Device クラス(V30⇒V345)
    ''' </summary>
    Public Class CConvertDevice

        ''' --------------------------------------------------
        ''' <summary>
        ''' V30->V345変換
        ''' </summary>
        ''' <history>
        ''' 2011/04/27 スキーマVerUP    Change Start
        ''' </history>
        ''' --------------------------------------------------
        Public Shared Function DeviceToV345(ByVal _Device As DataObjectV30.CDevice) As DataObjectV345.CDevice

            '戻り値設定
            Dim dtoV345 As New DataObjectV345.CDevice

            '値設定
            dtoV345.FWVersion = _Device.FWVersion
            ' Each identity field is assigned directly, with no format change or null check, so an
            ' empty or Nothing value in the V30 device stays the same in the V345 device.
            dtoV345.HostAddress = _Device.HostAddress
            dtoV345.MacAddress = _Device.MacAddress
            dtoV345.ModelName = _Device.ModelName
            dtoV345.SysName = _Device.SysName
            dtoV345.SysObjectId = _Device.SysObjectId

            Return dtoV345

        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' Deviceデータ変換処理 V30⇒V345
        ''' </summary>
        ''' <param name="source">変換元データ格納オブジェクト</param>
        ''' <remarks>
        ''' V30⇒V345へのデータ変換処理
        ''' </remarks>
        ''' <history>
        ''' 2011/04/27 スキーマVerUP    Chage Start
        ''' </history>
        ''' --------------------------------------------------
        Public Shared Function DataDataToV345(ByVal source As DataObjectV30.Device.CDeviceData) As DataObjectV345.Device.CDeviceData

            '戻り値設定
            Dim dtoV345 As DataObjectV345.Device.CDeviceData

            'DeviceData―情報設定
            dtoV345 = New DataObjectV345.Device.CDeviceData
            ' The new object starts empty, so a V345 part stays unset unless it is filled below.
            With dtoV345
                '---------------------------------------------------------------
                'Address情報設定
                '---------------------------------------------------------------
                .Address = New DataObjectV345.Device.CAddress
                ' Address is created even when the source has none, so callers always get a
                ' non-null Address. Its AbbrCollection stays unset unless the source has both an
                ' Address and a collection, and AndAlso checks the Address first so the collection
                ' is never read from Nothing.
                If Not (source.Address Is Nothing) AndAlso _
                   Not (source.Address.AbbrCollection Is Nothing) Then
                    .Address.AbbrCollection = _
                        DataConvertV345.UnityToUnity.V30toV345.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
                '---------------------------------------------------------------
                'UserAuth
                '---------------------------------------------------------------
                If Not (source.Authentication Is Nothing) Then
                    ' Unlike Address, Authentication is only created when the source has one, so a
                    ' V30 device without authentication data yields a V345 device whose
                    ' Authentication is unset.
                    .Authentication = New DataObjectV345.Device.CAuthentication

                    ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new V345
                    ' setting instead of updating an existing one. ConvertItem reads the nested
                    ' V30 setting parts without null checks, so source.Authentication.AuthSetting
                    ' and its children must be present.
                    .Authentication.AuthSetting = DataConvertV345.UnityToUnity.V30toV345.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                    ' The user and track collections are converted independently, and each stays
                    ' unset when its V30 collection is Nothing.
                    If Not (source.Authentication.UserCollection Is Nothing) Then
                        .Authentication.UserCollection = _
                            DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                    End If

                    If Not (source.Authentication.TrackCollection Is Nothing) Then
                        .Authentication.TrackCollection = _
                            DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End If
            End With

            Return dtoV345

        End Function

    End Class

End Namespace
