' Validates an OpenAPI application group: the group name must be non-blank and within the length
' limit, and icon data must be non-blank when icon registration is on. Valids clears the shared
' Validater.ErrorLists, records each failure through setErrorItem, and returns True only when the
' list ends empty.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting

    Public Class AppGroup
        Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check.CommonCheck

        Public Shared Function Valids(ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup, _
                                      ByVal IsVoiceGuidance As Boolean, _
                                      ByVal IsOpenApiAppli As Boolean) As Boolean
            Validater.ErrorLists.Clear()

            With objCheckObject

                '[Group Name]必須チェック
                If objCheckObject.GroupName Is Nothing OrElse objCheckObject.GroupName.Trim.Length = 0 Then
                    ''必須チェックエラー
                    setErrorItem(Constant.Fixed.APPGROUP.GroupNameNecessary)
                End If

                '[Group Name]入力範囲チェック
                If Not Checker.IsMaxLength(objCheckObject.GroupName, "16") Then
                    setErrorItem(Constant.Fixed.APPGROUP.GroupNameLength)
                End If
                '[Group Icon]入力範囲チェック
                If objCheckObject.IsIconRegistration Then
                    ' Nothing is tested before Trim so that a missing icon records GroupIcon
                    ' instead of throwing, and blank text records the same item.
                    If objCheckObject.IconData Is Nothing Then
                        ''必須チェックエラー
                        setErrorItem(Constant.Fixed.APPGROUP.GroupIcon)
                    Else
                        ''必須チェックエラー
                        If objCheckObject.IconData.Trim.Length = 0 Then
                            setErrorItem(Constant.Fixed.APPGROUP.GroupIcon)
                        End If
                    End If
                End If
            End With

            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

    End Class

End Namespace
