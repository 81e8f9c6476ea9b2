' Checks the application registration read from the device, looking only at the first entry of its
' OpenAPI application list. Valids clears the shared Validater.ErrorLists, then checks that the
' name is present and passes Checker.IsMaxLength with a limit of "16". When icon registration is
' on, it also requires icon data that is not blank. Unlike the other permanent-setting validators,
' it stops at the first problem: it sets Validater.ErrorStatus to the kind of failure, records the
' REGAPPLIST key and returns False.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant.Fixed


Namespace Define.Valid.DevicePermanentSetting

    Public Class RegAppList : Inherits CommonCheck

        ''' <summary>
        ''' <para>機能 : 端末から取得したアプリケーション登録情報の値が、設定可能な値かどうか判定する</para>
        ''' </summary>
        ''' <param name="objCheckObject">アプリリスト定義(取得値)</param>
        ''' <returns>True:端末に設定可能 / False:端末に設定不可</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Permanent.CPanel) As Boolean

            Validater.ErrorLists.Clear()

            Dim strMaxLength As String = "16"
            '-----------------------------------------------------------------------
            With objCheckObject
                ' Index 0 is read without a count check, so the list must hold at least one entry.
                If Not (Checker.IsNecessary(.OpenapiAppSetting.OpenapiAppList(0).AppListName, True)) Then
                    Validater.ErrorStatus = ERR_STATUS.Necessary
                    setErrorItem(REGAPPLIST.ApplicationRegistrationName)
                    Return False
                Else
                    If Not (Checker.IsMaxLength(.OpenapiAppSetting.OpenapiAppList(0).AppListName, strMaxLength)) Then
                        Validater.ErrorStatus = ERR_STATUS.MaxLength
                        setErrorItem(REGAPPLIST.ApplicationRegistrationName)
                        Return False
                    End If
                End If


                If (.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration) Then
                    ' OrElse keeps Trim from running on Nothing; icon data of only spaces, such as
                    ' "  ", trims to length 0 and is rejected as missing.
                    If (.OpenapiAppSetting.OpenapiAppList(0).IconData Is Nothing OrElse .OpenapiAppSetting.OpenapiAppList(0).IconData.Trim.Length = 0) Then
                        Validater.ErrorStatus = ERR_STATUS.Necessary
                        setErrorItem(REGAPPLIST.ApplicationRegistrationIcon)
                        Return False
                    End If
                End If

            End With
            ' Reached only when no early return fired; the result then depends on whether the
            ' error list is empty.
            If (Validater.ErrorLists.Count > 0) Then
                Return False
            Else
                Return True
            End If

        End Function

    End Class

End Namespace
