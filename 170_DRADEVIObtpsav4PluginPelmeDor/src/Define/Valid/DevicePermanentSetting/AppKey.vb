' Checks the four application key slots of a device setting. Valids clears the shared
' Validater.ErrorLists, then makes three passes over Key1 to Key4. In the first pass, an
' OpenapiAppliAndIws key needs a non-blank application id. In the second, a VoiceGuidance key is
' rejected when IsVoiceGuidance is False. In the third, OpenapiAppliAndIws or OpenApiApplication
' keys are rejected when IsOpenApiAppli is False. Each failure records the slot's constant through
' CommonCheck.setErrorItem, so one slot can be recorded more than once, and the result is False
' when any entry exists.
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' 装置タブ⇒アプリケーションキーのチェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AppKey
        Inherits DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' 項目チェック
        ''' </summary>
        ''' <param name="objCheckObject">対象dataObject</param>
        ''' <param name="IsVoiceGuidance">ボイスガイドが有効か</param>
        ''' <param name="IsOpenApiAppli">OpenApiアプリケーションが有効か</param>
        ''' <returns>チェック結果</returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CApplicationKey, ByVal IsVoiceGuidance As Boolean, ByVal IsOpenApiAppli As Boolean) As Boolean

            'error list clear
            Validater.ErrorLists.Clear()

            'チェックメソッド
            With objCheckObject

                '表示する^項目1^
                If .Key1.Equals("OpenapiAppliAndIws") Then
                    ' Key1 to Key4 must not be Nothing, since Equals is called on each one
                    ' directly; only the application id is tested for Nothing and blank.
                    If (objCheckObject.ApplicationId1 Is Nothing) OrElse _
                       (objCheckObject.ApplicationId1.Trim.Length = 0) Then
                        ' Each slot maps to its own constant, ApplicationKey_1 to
                        ' ApplicationKey_4, and the later passes reuse the same constants for
                        ' different reasons.
                        CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_1)
                    End If
                End If
                '表示する^項目2^
                If .Key2.Equals("OpenapiAppliAndIws") Then
                    If (objCheckObject.ApplicationId2 Is Nothing) OrElse _
                       (objCheckObject.ApplicationId2.Trim.Length = 0) Then
                        CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_2)
                    End If
                End If
                '表示する^項目3^
                If .Key3.Equals("OpenapiAppliAndIws") Then
                    If (objCheckObject.ApplicationId3 Is Nothing) OrElse _
                       (objCheckObject.ApplicationId3.Trim.Length = 0) Then
                        CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_3)
                    End If
                End If
                '表示する^項目4^
                If .Key4.Equals("OpenapiAppliAndIws") Then
                    If (objCheckObject.ApplicationId4 Is Nothing) OrElse _
                       (objCheckObject.ApplicationId4.Trim.Length = 0) Then
                        CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_4)
                    End If
                End If

                ' 機種の「ボイスガイド : 有効」は!IsVoiceGuidance
                If (Not IsVoiceGuidance) And objCheckObject.Key1.Equals("VoiceGuidance") Then
                    ' The flags come from the caller. With IsVoiceGuidance False, any slot set to
                    ' "VoiceGuidance" fails whatever its other settings are.
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_1)
                End If
                ' 機種の「ボイスガイド : 有効」は!IsVoiceGuidance
                If (Not IsVoiceGuidance) And objCheckObject.Key2.Equals("VoiceGuidance") Then
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_2)
                End If
                ' 機種の「ボイスガイド : 有効」は!IsVoiceGuidance
                If (Not IsVoiceGuidance) And objCheckObject.Key3.Equals("VoiceGuidance") Then
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_3)
                End If
                ' 機種の「ボイスガイド : 有効」は!IsVoiceGuidance
                If (Not IsVoiceGuidance) And objCheckObject.Key4.Equals("VoiceGuidance") Then
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_4)
                End If

                ' OpenApiAppli機種の「本体OpenApiアプリケーション (および連携)  : 有効」は個別ファイル(Omni[6.0])のデータのみチェック
                If (Not IsOpenApiAppli) And objCheckObject.Key1.Equals("OpenapiAppliAndIws") Then
                    ' Example: with IsOpenApiAppli False, Key1 "OpenapiAppliAndIws" and an empty
                    ' ApplicationId1, ApplicationKey_1 is recorded twice, once by the id check
                    ' above and once here.
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_1)
                End If
                ' OpenApiAppli機種の「本体OpenApiアプリケーション (および連携)  : 有効」は個別ファイル(Omni[6.0])のデータのみチェック
                If (Not IsOpenApiAppli) And objCheckObject.Key2.Equals("OpenapiAppliAndIws") Then
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_2)
                End If
                ' OpenApiAppli機種の「本体OpenApiアプリケーション (および連携)  : 有効」は個別ファイル(Omni[6.0])のデータのみチェック
                If (Not IsOpenApiAppli) And objCheckObject.Key3.Equals("OpenapiAppliAndIws") Then
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_3)
                End If
                ' OpenApiAppli機種の「本体OpenApiアプリケーション (および連携)  : 有効」は個別ファイル(Omni[6.0])のデータのみチェック
                If (Not IsOpenApiAppli) And objCheckObject.Key4.Equals("OpenapiAppliAndIws") Then
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_4)
                End If
                ' OpenApiAppli機種の「本体OpenApiアプリケーション : 有効」は個別ファイル(Omni[6.0])のデータのみチェック
                If (Not IsOpenApiAppli) And objCheckObject.Key1.Equals("OpenApiApplication") Then
                    ' The plain OpenApiApplication value is rejected under the same flag but needs
                    ' no application id, because only OpenapiAppliAndIws is checked for one above.
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_1)
                End If
                ' OpenApiAppli機種の「本体OpenApiアプリケーション : 有効」は個別ファイル(Omni[6.0])のデータのみチェック
                If (Not IsOpenApiAppli) And objCheckObject.Key2.Equals("OpenApiApplication") Then
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_2)
                End If
                ' OpenApiAppli機種の「本体OpenApiアプリケーション : 有効」は個別ファイル(Omni[6.0])のデータのみチェック
                If (Not IsOpenApiAppli) And objCheckObject.Key3.Equals("OpenApiApplication") Then
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_3)
                End If
                ' OpenApiAppli機種の「本体OpenApiアプリケーション : 有効」は個別ファイル(Omni[6.0])のデータのみチェック
                If (Not IsOpenApiAppli) And objCheckObject.Key4.Equals("OpenApiApplication") Then
                    CommonCheck.setErrorItem(Constant.Fixed.APPKEY.ApplicationKey_4)
                End If

            End With


            'エラーリストに値が含まれている場合
            If Validater.ErrorLists.Count > 0 Then
                ' The caller learns which slots failed only from the constants left in
                ' Validater.ErrorLists.
                Return False
            End If

            Return True

        End Function

    End Class
End Namespace
