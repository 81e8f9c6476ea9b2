' Checks a reference licence group list against its definition: first the number of groups, then,
' only if that matches, each group's number, name and possible level. Valids clears the shared
' error list and records a fixed REFER_LICENCE identifier for each failure. Element failures are
' tied to their list index through ErrorArrayPoint. It returns False when anything was recorded.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports parameterFix = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant

Namespace Define.Valid.DevicePermanentSetting
Public Class ReferLicence
    Inherits CommonCheck

#Region "VALID"

    '共通(Each)定義体チェック
    Public Shared Function Valids(ByVal objCheckObject As CReferLicenceSetting, ByVal objDefObject As CReferLicence) As Boolean

        'エラーリストのクリア
        ErrorLists.Clear()

        Dim aryIndx As Integer

        With objCheckObject

            ' 100-1_IORF20_REFERLICENCE_REFERLICENCEGROUPLIST
            If .ReferLicenceGroupList Is Nothing = True Then
                ' A missing list is treated as an empty one: the string "0" is compared with the
                ' defined ArraySize, the same string form the Count.ToString() branch uses.
                If chkDefineItem("0", objDefObject.ReferLicenceGroupList.ArraySize) = False Then
                    Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                End If
            Else
                If chkDefineItem(.ReferLicenceGroupList.Count.ToString(), _
                    objDefObject.ReferLicenceGroupList.ArraySize) = False Then
                    ' When the count fails, the loop is skipped, so no per-element errors are
                    ' recorded alongside a size error.
                    Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ArraySize)

                Else
                    ' 11_IORF20_REFERLICENCEGROUP
                    For aryIndx = 0 To (.ReferLicenceGroupList.Count - 1)
                        ' Every element is checked against the one ReferLicenceGroup definition;
                        ' with three groups and a matching ArraySize, indices 0 to 2 are visited.
                        With .ReferLicenceGroupList.Item(aryIndx)

                            ' 11-1_IORF20_REFERLICENCEGROUP_REFERGROUPNO
                            If chkDefineItem(.ReferGroupNo, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupNo) = False Then
                                ' The index is stored right before setErrorItem is called, so a
                                ' failure in the second group, for example, is recorded while
                                ' ErrorArrayPoint is 1.
                                ErrorArrayPoint = aryIndx
                                Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupNo)
                            End If

                            ' 11-2_IORF20_REFERLICENCEGROUP_GROUPNAME
                            If chkDefineItem(.ReferGroupName, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName) = False Then
                                ErrorArrayPoint = aryIndx
                                Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupName)
                            End If

                            ' 11-3_IORF20_REFERLICENCEGROUP_REFERFEATURELEVEL
                            If chkDefineItem(.ReferPossibleLevel, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferPossibleLevel) = False Then
                                ErrorArrayPoint = aryIndx
                                Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferPossibleLevel)
                            End If

                        End With
                    Next
                End If
            End If

        End With

        'エラーリストが存在の場合、関数FALSEを戻す
        If ErrorLists.Count > 0 Then Return False
        Return True

    End Function
#End Region

End Class
End Namespace
