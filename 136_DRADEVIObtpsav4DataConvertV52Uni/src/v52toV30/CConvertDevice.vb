' Builds a 3.0 device data object from a 5.2 one by converting only the address book and the
' authentication data; every other member keeps what the 3.0 constructor gives it. The address
' part is always created, and its abbreviation collection is filled only when the source has both
' an address and an abbreviation collection. The authentication part is created only when the
' source has one. Its auth setting is always converted, with a Nothing destination and the
' application option's BulkFunctionConvertUserSelect flag passed as the IsNeedTrack argument.
' Users and tracks are converted only when their source collections exist, and only the user
' conversion receives the application option.
Namespace v52toV30
	''' <summary>
	''' Holds no state; its single shared function is called without an instance.
	''' </summary>
	Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceData変換
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            ' The result is created before the Try block, so every branch below fills this one
            ' instance, and the caller receives it only if no step throws.
            Dim destMid30 = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            Try

                ''アドレスデータを変換（異なるバージョンは生成）
                destMid30.Address = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAddress
                ' Even with a Nothing source address, the result still carries a new empty
                ' CAddress, so callers can read Address without a null check; AbbrCollection then
                ' keeps its constructor default.
                If Not _DeviceData.Address Is Nothing Then
                    '短縮データコレクションの設定
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        ' The source abbreviation collection is only read, and a new 3.0
                        ' collection is assigned in place of the default.
                        destMid30.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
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
                    destMid30.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _AuthSetting, _filterFlg)


                    'ユーザーコレクションの設定
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ' Each collection is converted only when it exists in the source; a
                        ' missing one leaves the destination's default in place instead of an
                        ' empty converted list.
                        destMid30.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If


                    '部門コレクションの設定
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        ' Tracks need no application option, unlike users.
                        destMid30.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End If

                ' Address is always filled before Authentication, and Authentication stays at its
                ' default when the source has none.
                Return destMid30

            Catch ex As System.Exception
                ' Any exception is passed on, so no partly filled object is returned.
                Throw
            End Try

        End Function

    End Class
End Namespace
