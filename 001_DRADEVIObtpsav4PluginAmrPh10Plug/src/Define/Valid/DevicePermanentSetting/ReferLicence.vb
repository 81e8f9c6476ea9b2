' Checks a device's reference licence group list against an expected definition: first the number
' of groups, then each group's number, name and reference level. Valids clears the shared
' Validater.ErrorLists and records each mismatch through CommonCheck.setErrorItem with a
' REFER_LICENCE key. Just before each per-element record, it sets Validater.ErrorArrayPoint to the
' failing element's index. Every element is compared with the single ReferLicenceGroup template in
' the definition, so all groups must carry the same expected values. The result is True only if
' ErrorLists is empty at the end.
Imports System
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant
Namespace Define.Valid.DevicePermanentSetting
Public Class ReferLicence
    Inherits CommonCheck
    ''' <summary>
    ''' メソッド名: Valids
    ''' 機能概要:
    ''' 初期設定クラスにて取得した値と定義クラスに設定した値とを比較し
    ''' すべて一致していればTrueを返す
    ''' 一つでも違えばエラー情報を設定しFalseを返す
    ''' </summary>
    ''' <param name="objCheckObject">データオブジェクト</param><param name="objDefObject">定義クラス</param><returns>比較結果</returns>
    Public Overloads Shared Function Valids(ByVal objCheckObject As DataObjectV41.Device.AdminSetting.Permanent.CReferLicenceSetting _
                                            , ByVal objDefObject As Objects.DevicePermanentSetting.CReferLicence) As Boolean
        'エラー情報クリア
        Validater.ErrorLists.Clear()

        With objCheckObject
            'グループリスト
            If .ReferLicenceGroupList Is Nothing Then
                '空の場合は要素数=0であるかチェック
                If Not CommonCheck.chkDefineItem("0" _
                                                 , objDefObject.ReferLicenceGroupList.ArraySize) _
                Then
                    ' A Nothing list was compared as the string "0", so it fails whenever the
                    ' defined ArraySize is anything else.
                    CommonCheck.setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                End If
            Else
                ' The count is passed in string form, like the "0" above; for example, three
                ' groups pass only against an ArraySize of "3".
                If Not CommonCheck.chkDefineItem(.ReferLicenceGroupList.Count.ToString() _
                                                 , objDefObject.ReferLicenceGroupList.ArraySize) _
                Then
                    ' On a size mismatch no element is checked, so a list of 3 against an
                    ' ArraySize of "2" yields only this one error.
                    CommonCheck.setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                Else
                    ' Elements are walked by index so that iCnt can tag errors; with 3 groups the
                    ' loop covers indexes 0, 1 and 2.
                    For iCnt As Integer = 0 To .ReferLicenceGroupList.Count - 1
                        With .ReferLicenceGroupList.Item(iCnt)
                            'グループ番号
                            If Not CommonCheck.chkDefineItem(.ReferGroupNo _
                                                             , objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupNo) _
                            Then
                                ' ErrorArrayPoint is set before setErrorItem so the recorded error
                                ' can refer to this element; a wrong number on the second group
                                ' sets it to 1.
                                Validater.ErrorArrayPoint = iCnt
                                CommonCheck.setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupNo)
                            End If

                            'グループ名
                            If Not CommonCheck.chkDefineItem(.ReferGroupName _
                                                             , objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName) _
                            Then
                                ' Each of the three field checks sets the index again, so a group
                                ' with several wrong fields records one error per field, each with
                                ' the same index.
                                Validater.ErrorArrayPoint = iCnt
                                CommonCheck.setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupName)
                            End If

                            '参照可能範囲
                            If Not CommonCheck.chkDefineItem(.ReferPossibleLevel _
                                                             , objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferPossibleLevel) _
                            Then
                                Validater.ErrorArrayPoint = iCnt
                                CommonCheck.setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferPossibleLevel)
                            End If
                        End With
                    Next
                End If
            End If

        End With

        ' Size and per-element errors both count, so any single mismatch makes the result False.
        If Validater.ErrorLists.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
End Namespace
