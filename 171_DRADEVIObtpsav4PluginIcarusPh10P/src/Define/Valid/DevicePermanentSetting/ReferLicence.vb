' Validates the reference permission group list against its definition: first the list size, then
' each group's number, name and permission level. Valids clears the shared Validater.ErrorLists
' and records each failure with setErrorItem. A size mismatch skips the per-group checks entirely.
' It returns False when any error was recorded.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter


Namespace Define.Valid.DevicePermanentSetting
Public Class ReferLicence
    Inherits CommonCheck

    ''' ************************************************************************************************
    ''' <summary>
    '''		参照許可設定のパラメータチェック
    ''' </summary>
    ''' <param name="objCheckObject">チェック対象オブジェクト</param>
    ''' <param name="objDefObject">定義書オブジェクト</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    ''' ************************************************************************************************
    Public Shared Function Valids(ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Permanent.CReferLicenceSetting, _
                                     ByVal objDefObject As Objects.DevicePermanentSetting.CReferLicence) As Boolean

        'エラーリストをクリア
        Validater.ErrorLists.Clear()

        With objCheckObject

            'List
            If .ReferLicenceGroupList Is Nothing Then
                ' A missing list counts as zero entries, so it passes only if the definition's
                ' ArraySize accepts "0".
                If chkDefineItem("0", objDefObject.ReferLicenceGroupList.ArraySize) = False Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                End If
            Else
                ' The element count is turned into text, matching the "0" passed for a missing
                ' list; for example, three groups are checked as "3".
                If chkDefineItem(.ReferLicenceGroupList.Count.ToString(), objDefObject.ReferLicenceGroupList.ArraySize) = False Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                Else

                    ' Every group is checked against the same single ReferLicenceGroup definition
                    ' entry, and a bad field does not stop the loop.
                    For numIndex As Integer = 0 To .ReferLicenceGroupList.Count - 1
                        With .ReferLicenceGroupList.Item(numIndex)

                            ' Before each setErrorItem call, ErrorArrayPoint is set to the loop
                            ' index so the error names the offending group; for example, a bad
                            ' number in the third group is recorded with index 2.
                            If chkDefineItem(.ReferGroupNo, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupNo) = False Then
                                '設定内容不正
                                '   →エラーを設定する
                                ErrorArrayPoint = numIndex
                                setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupNo)
                            End If

                            If chkDefineItem(.ReferGroupName, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName) = False Then
                                '設定内容不正
                                '   →エラーを設定する
                                ErrorArrayPoint = numIndex
                                setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupName)
                            End If

                            ' Each group can add up to three errors, one per field, all carrying
                            ' the same index.
                            If chkDefineItem(.ReferPossibleLevel, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferPossibleLevel) = False Then
                                '設定内容不正
                                '   →エラーを設定する
                                ErrorArrayPoint = numIndex
                                setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferPossibleLevel)
                            End If

                        End With
                    Next

                End If
            End If

        End With

        'エラーリストが０件より大きければ
        If 0 < Validater.ErrorLists.Count() Then
            'Falseを返す
            Return False
        End If

        'Trueを返す
        Return True

    End Function

End Class
End Namespace
