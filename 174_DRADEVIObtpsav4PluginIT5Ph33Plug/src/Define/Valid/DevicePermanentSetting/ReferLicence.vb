' Checks the reference licence group list read from the device against the IT5Ph33 definition,
' first its size and then each group. Valids clears the shared Validater.ErrorLists and compares
' the entry count, as text, with the definition's ArraySize. Only when that passes does it check
' every group's number, name and possible level against the one group definition that serves all
' entries. For element errors it stores the element index in Validater.ErrorArrayPoint just before
' setErrorItem. The return value reflects only whether the error list is empty at the end.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent

Namespace Define.Valid.DevicePermanentSetting
    Public Class ReferLicence : Inherits CommonCheck
        ''' --*****************************************************************
        ''' --機能  :  引数のIT5Ph33機器定義値の各パラメータが機器[}に設定可能な値かチェックする
        ''' --返り値:  機器[}に設定可能な場合:Ture 不可能な場合:false
        ''' --是受渡:  IT5Ph33機器定義値
        ''' --備考  :
        ''' --*****************************************************************
        Public Shared Function Valids(ByVal objCheckObject As CReferLicenceSetting, ByVal objDefObject As Objects.DevicePermanentSetting.CReferLicence) As Boolean
            '------------------------------------------------------------------------------
            Validater.ErrorLists.Clear()
            '------------------------------------------------------------------------------
            Dim count As Integer

            With objCheckObject
                ' A missing list is treated as having zero entries, so "0" is checked against
                ' ArraySize and no element checks follow.
                If .ReferLicenceGroupList Is Nothing Then
                    If Not (chkDefineItem("0" _
                                            , objDefObject.ReferLicenceGroupList.ArraySize _
                                            )) Then
                        setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                    End If
                Else
                    ' The count is passed as text, so a list of three groups is checked as "3"; a
                    ' present but empty list gives "0", just like a missing one, and its loop runs
                    ' zero times.
                    If Not (chkDefineItem(.ReferLicenceGroupList.Count.ToString _
                                            , objDefObject.ReferLicenceGroupList.ArraySize _
                                            )) Then
                        ' On a size rejection the elements are not examined at all, so only the
                        ' ArraySize key is recorded.
                        setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                    Else
                        ' Every element is checked even after one fails, so several groups and
                        ' several fields per group can each record a key.
                        For count = 0 To .ReferLicenceGroupList.Count - 1
                            With .ReferLicenceGroupList(count)
                                If Not (chkDefineItem(.ReferGroupNo _
                                                        , objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupNo _
                                                        )) Then
                                    ' Records which element failed, for example 2 for the third
                                    ' group, immediately before its key is recorded.
                                    Validater.ErrorArrayPoint = count
                                    setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupNo)
                                End If

                                If Not (chkDefineItem(.ReferGroupName _
                                                        , objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName _
                                                        )) Then
                                    Validater.ErrorArrayPoint = count
                                    setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupName)
                                End If

                                If Not (chkDefineItem(.ReferPossibleLevel _
                                                        , objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferPossibleLevel _
                                                        )) Then
                                    Validater.ErrorArrayPoint = count
                                    setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferPossibleLevel)
                                End If
                            End With
                        Next count
                    End If
                End If
            End With

            '------------------------------------------------------------------------------
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
    End Class
End Namespace
