' Builds V30 device objects from V51 ones. DeviceToV30 copies the identifying device fields, and
' DataDataToV30 builds the address and authentication parts by calling the per-area converters in
' the v51toV30 namespace, skipping any source section or collection that is Nothing. The address
' part is always present in the result, while the authentication part exists only when the source
' has one. The application options decide how user data is filtered during conversion.
Namespace v51toV30
	Public Class CConvertDevice

        ''' <summary>
        ''' Device to Mid
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            ' Only the six fields below are copied; any other V30 member keeps the value the
            ' constructor gives it.
            Dim destMid30 = New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            destMid30.FWVersion = _Device.FWVersion
            destMid30.HostAddress = _Device.HostAddress
            destMid30.MacAddress = _Device.MacAddress
            destMid30.ModelName = _Device.ModelName
            destMid30.SysName = _Device.SysName
            destMid30.SysObjectId = _Device.SysObjectId

            Return destMid30
        End Function

        ''' <summary>
        ''' CDeviceData変換
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            ' A new result object is built on each call, so nothing is shared between calls.
            Dim destMid30 = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            Try

                ''アドレスデータを変換（異なるバージョンは生成）
                destMid30.Address = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAddress
                ' When the source has no address data, the V30 address created above stays empty
                ' rather than becoming Nothing.
                If Not _DeviceData.Address Is Nothing Then
                    '短縮データコレクションの設定
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        ' Each address collection is converted only when it is non-Nothing;
                        ' otherwise the V30 collection keeps whatever the CAddress constructor
                        ' set.
                        destMid30.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    '短縮グループコレクションの設定
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        ' Uses the two-step group abbreviation chain through V31.
                        destMid30.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    'プログラムキーコレクションの設定
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        destMid30.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                '認証データを変換
                If Not _DeviceData.Authentication Is Nothing Then

                    '認証データ生成
                    destMid30.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAuthentication

                    '■ ユーザー選択データの設定
                    'ユーザー選択がONの場合はデータを設定前にフィルタリング処理を実施
                    Dim _AuthSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
                    ' _AppOption is read here and passed to the user conversion. If it is Nothing,
                    ' the exception is passed on to the caller.
                    Dim _filterFlg As Boolean = _AppOption.BulkFunctionConvertUserSelect

                    '認証設定を生成
                    destMid30.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _AuthSetting, _filterFlg)


                    'ユーザーコレクションの設定
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' The user converter receives the whole option object, while the auth
                        ' setting converter above receives only the user-select flag taken from
                        ' it.
                        destMid30.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If


                    '部門コレクションの設定
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        ' Track data is converted without any options, so user selection has no
                        ' effect on it.
                        destMid30.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End If

                ' The object is returned only after every section has been converted without an
                ' exception.
                Return destMid30

            Catch ex As System.Exception
                ' On any exception the partly filled object is not returned; the exception
                ' is passed on to the caller.
                Throw
            End Try

        End Function

    End Class
End Namespace
