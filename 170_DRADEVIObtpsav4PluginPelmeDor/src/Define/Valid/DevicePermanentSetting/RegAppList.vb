' Validates the name and icon of the first registered application in a panel's OpenapiAppList. The
' name must be present and at most 16 characters long, and when icon registration is on, the icon
' data must not be blank. Unlike the sibling validators, it returns False at the first failure,
' after setting Validater.ErrorStatus to show which kind of check failed.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant

Namespace Define.Valid.DevicePermanentSetting

    ''' <summary>
    ''' 登録適用リストチェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RegAppList


        Inherits Check.CommonCheck

        ''' <summary>
        '''  登録適用リストチェック
        ''' </summary>
        ''' <param name="objCheckObject">入力データ</param>
        ''' <returns>有効データ有無</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valids(ByVal objCheckObject As CPanel) As Boolean


            'エラー属性クリア
            Validater.ErrorLists.Clear()

            '文字数
            Dim maxLen1 As String = "16"

            With objCheckObject

                If Not Check.IsNecessary(.OpenapiAppSetting.OpenapiAppList(0).AppListName, True) Then
                    'アプリケーション登録名-必須チェック
                    Validater.ErrorStatus = ERR_STATUS.Necessary
                    setErrorItem(Constant.Fixed.REGAPPLIST.ApplicationRegistrationName)
                    Return False
                End If

                ' Only entry 0 of OpenapiAppList is read, and the length limit is handed to
                ' IsMaxLength as the string "16".
                If Not Check.IsMaxLength(.OpenapiAppSetting.OpenapiAppList(0).AppListName, maxLen1) Then
                    'アプリケーション登録名-最大文字数チェック
                    Validater.ErrorStatus = ERR_STATUS.MaxLength
                    setErrorItem(Constant.Fixed.REGAPPLIST.ApplicationRegistrationName)
                    Return False
                End If

                If .OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then
                    ' OrElse keeps Trim from running on Nothing, and icon data made only of spaces
                    ' counts as missing, just as Nothing does.
                    If .OpenapiAppSetting.OpenapiAppList(0).IconData Is Nothing OrElse .OpenapiAppSetting.OpenapiAppList(0).IconData.Trim.Length = 0 Then
                    'アプリケーション登録-アイコンデータ
                    Validater.ErrorStatus = ERR_STATUS.Necessary
                    setErrorItem(Constant.Fixed.REGAPPLIST.ApplicationRegistrationIcon)
                    Return False
                    End If
                End If
            End With


            ' This point is reached only when all three checks passed, and the result is still
            ' taken from the error list, as in the sibling validators.
            With Validater
                If .ErrorLists.Count > 0 Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

    End Class
End Namespace
