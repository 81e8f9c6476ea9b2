' Checks a licence reference group list against its definition, first the number of groups and
' then each group's number, name and permitted level. Valids clears the shared
' Validater.ErrorLists and compares the list size, as a string, with the definition's ArraySize.
' Only when the size passes does it walk every group against the single ReferLicenceGroup
' definition. For a group failure it sets Validater.ErrorArrayPoint to the group index before
' calling setErrorItem, so the record can carry the position. The result is True only when the
' shared list is still empty at the end.
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' ライセンス参照の範囲チェッククラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ReferLicence
        Inherits DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Valid.Check.CommonCheck

#Region " CheckValid "
        ''' <summary>
        ''' ライセンス参照の範囲チェック
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象のライセンス参照</param>
        ''' <param name="objDefObject">定数クラスのライセンス参照</param>
        ''' <returns>（True:チェック成功 / False:チェック失敗）</returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV40.Device.AdminSetting.Permanent.CReferLicenceSetting _
                                      , ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.DevicePermanentSetting.CReferLicence) As Boolean

            ' エラーリストの初期化
            Validater.ErrorLists.Clear()

            ' 制御用
            Dim i As Integer

            '■ REFER_LICENCE ====================================================================
            With objCheckObject

                ' ライセンス参照 グループリスト

                ' グループリストがない場合
                If .ReferLicenceGroupList Is Nothing Then

                    ' A missing list is treated as size "0". The definition's
                    ' ReferLicenceGroupList is dereferenced here too, so it must not be Nothing
                    ' even when the checked list is.
                    If Not chkDefineItem("0", objDefObject.ReferLicenceGroupList.ArraySize) Then
                        setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                    End If

                    ' リストにデータが入っていることが確認された場合
                Else

                    ' 一致確認
                    If Not chkDefineItem(.ReferLicenceGroupList.Count.ToString, objDefObject.ReferLicenceGroupList.ArraySize) Then
                        ' When the size check fails, no group is examined: a list of 3 groups
                        ' checked as "3" against a mismatching ArraySize records only this one
                        ' key.
                        setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                    Else
                        ' リストのデータ領域分繰り返し
                        For i = 0 To .ReferLicenceGroupList.Count - 1
                            ' Every index is checked against the same ReferLicenceGroup definition
                            ' entry, so all groups share one set of rules.
                            With .ReferLicenceGroupList(i)
                                ' グループNo
                                If Not chkDefineItem(.ReferGroupNo, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupNo) Then
                                    ' The index is set just before each setErrorItem call, so a
                                    ' bad name in the group at index 2 is recorded while
                                    ' ErrorArrayPoint holds 2.
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupNo)
                                End If

                                ' グループ名
                                If Not chkDefineItem(.ReferGroupName, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName) Then
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupName)
                                End If

                                ' 参照許可レベル
                                If Not chkDefineItem(.ReferPossibleLevel, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferPossibleLevel) Then
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferPossibleLevel)
                                End If

                            End With

                        Next i

                    End If
                End If
            End With
            '==========================================================================================

            ' エラーの状況をチェック
            If Validater.ErrorLists.Count > 0 Then
                ' 何れかの項目にエラーがあった場合
                Return False
            End If

            ' 全てOKの場合
            Return True
        End Function
#End Region

    End Class
End Namespace
