' Validates the refer licence group list against its definition. First the number of groups is
' compared with the definition's ArraySize. Only if that passes is each group's number, name and
' refer possible level checked with chkDefineItem. Failures are reported through setErrorItem with
' REFER_LICENCE keys, and group-level failures first set Validater.ErrorArrayPoint to the group's
' index. Validater.ErrorLists is cleared on entry, and its count decides the result.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting

Namespace Define.Valid.DevicePermanentSetting

    ''' <summary>
    ''' リファーライセンスチェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ReferLicence

        Inherits Check.CommonCheck

        ''' <summary>
        ''' リファーライセンスチェック
        ''' </summary>
        ''' <param name="objCheckObject">入力データ</param>
        ''' <param name="objDefObject">設定可能データ</param>
        ''' <returns>有効データ有無</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valids(ByVal objCheckObject As CReferLicenceSetting, _
                                                ByVal objDefObject As CReferLicence) As Boolean

            'エラー属性クリア
            Validater.ErrorLists.Clear()

            With objCheckObject

                ' A missing list is treated as zero groups, so it passes only when the
                ' definition's ArraySize accepts the string "0".
                If .ReferLicenceGroupList Is Nothing Then
                    If Not chkDefineItem("0", objDefObject.ReferLicenceGroupList.ArraySize) Then
                        setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                    End If
                Else
                    ' The count is passed as text; for example, three groups give "3". If the
                    ' count check fails, no group is examined, so this branch records at most one
                    ' error.
                    If Not chkDefineItem(.ReferLicenceGroupList.Count.ToString, objDefObject.ReferLicenceGroupList.ArraySize) Then
                        setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                    Else
                        'リファーライセンスグループ数分ループ
                        For i As Integer = 0 To .ReferLicenceGroupList.Count - 1
                            With .ReferLicenceGroupList(i)
                                'グループNO
                                If Not chkDefineItem(.ReferGroupNo, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupNo) Then
                                    ' ErrorArrayPoint is assigned right before every group-level
                                    ' setErrorItem call, so for a failure in the third group it
                                    ' holds 2 at that moment.
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupNo)
                                End If
                                'グループ名
                                If Not chkDefineItem(.ReferGroupName, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName) Then
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupName)
                                End If
                                'リファー可能レベル
                                If Not chkDefineItem(.ReferPossibleLevel, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferPossibleLevel) Then
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferPossibleLevel)
                                End If
                            End With
                        Next
                    End If
                End If

            End With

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
