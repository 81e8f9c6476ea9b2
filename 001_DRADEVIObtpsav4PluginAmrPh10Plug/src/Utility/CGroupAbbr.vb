' Shared helpers for editing group abbreviated-dial entries: validating one entry, counting
' entries by edit flag, building list-view columns, and cascading deletions. When chosen
' abbreviation numbers are removed, RemoveAbbrData strips them from each group's AbbrNoList. A
' group that still has members is marked Modified. A group left empty is reset, and its links are
' removed from Program-Key settings and, through RemoveTsiGroupAbbr, from TSI settings.
' LinkCancelToProgram asks the user before deleting Program-Keys whose send group no longer
' matches an edited group, then refreshes their list view. The SUBITEM constants use the same
' indexes 0 to 3 as the columns CreateListColumns builds.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DeviceAddress = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace Utility
Public Class CGroupAbbr
    ''' <summary>
    ''' Sub-item indexes 0 to 3 line up with the column numbers passed to CListColumn in
    ''' CreateListColumns: status, number, group name and address.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_ADDRESS As Integer = 3

    ''' <summary>
    ''' Runs the shared validator over one group entry. On failure it returns False and sets
    ''' strErrorResource to a resource key built from the validator's ErrorStatus and
    ''' ErrorFormatPatternValue. On success it returns True with the key left empty.
    ''' </summary>
    Public Shared Function Validator(ByVal objGroupAbbr As DeviceAddress.CGroupAbbr, ByRef strErrorResource As String) As Boolean

        ' Cleared first, so a key from an earlier call never leaks into a successful result.
        strErrorResource = ""

        If Define.Validater.Execute(objGroupAbbr) = False Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If

        Return True

    End Function

    '------------------------------------------------------------------------------------------
    ' WORK2 対応
    Public Shared Sub DataCount(ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
        ' Counts entries whose EditFlag is Modified, Appended or Registered as in use, and every
        ' other flag as empty. intErrorCount is reset to zero and not set again here. Example: 10
        ' slots with 3 Registered, 1 Appended and 6 others give entry 4, empty 6, error 0.
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0
        Dim objGroupAbbr As DeviceAddress.CGroupAbbr
        For Each objGroupAbbr In objGroupAbbrCollection
            Select Case objGroupAbbr.EditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered
                    intEntryCount += 1
            End Select
        Next
        ' Empty is the rest of the collection count, so entry plus empty always equals Count.
        intEmptyCount = objGroupAbbrCollection.Count - intEntryCount
    End Sub
    '------------------------------------------------------------------------------------------

    Public Shared Function IsEdited(ByVal objGroupAbbrCollection As CGroupAbbrCollection) As Boolean
        ' IsEdited and IsError only pass through the collection's own properties.
        Return objGroupAbbrCollection.IsEdited
    End Function

    Public Shared Function IsError(ByVal objGroupAbbrCollection As CGroupAbbrCollection) As Boolean
        Return objGroupAbbrCollection.IsError
    End Function


    ''-------------------------------------------------------------------------
    '' ユーザーにより選択されたAbbr 削除
    ''-------------------------------------------------------------------------
    Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As CGroupAbbrCollection, _
                                ByVal deleteAbbrNoList As ArrayList, _
                                ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                ByVal TsiList As CTsi)

        ' Every group is checked against every number in deleteAbbrNoList. A change is detected by
        ' comparing the AbbrNoList count before and after the removals. An exception ends the loop
        ' silently, and groups already processed keep their changes.
        Dim bIsDeleted As Boolean
        '-----------------------------------------------------------------------
        ' CGroupAbbr.AbbrNoList個数
        ' AbbrNoList個数の個数が変わらない場合、変更していないと判断する
        Dim nAbbrCounter As Integer
        '-----------------------------------------------------------------------

        Dim objGroupAbbr As DeviceAddress.CGroupAbbr
        Dim sDeletedAbbrNo As String
        Dim eOldEditFlag As EEditFlag
        Try
            For Each objGroupAbbr In objGroupAbbrCollection
                '-----------------------------------------
                ' CGroupAbbr 個々に、 clsAddressSettingsEdit.m_collDeletedAbbrNos 検索
                bIsDeleted = False

                ' CGroupAbbr.AbbrNoList が Null だったら、次の処理へ
                If Not (objGroupAbbr.AbbrNoList Is Nothing) AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then

                    ' CGroupAbbr.AbbrNoList個数
                    ' AbbrNoList個数の個数が変わらない場合、変更していないと判断する
                    nAbbrCounter = objGroupAbbr.AbbrNoList.Count

                    ' Abbr 1件ずつ検索
                    For Each sDeletedAbbrNo In deleteAbbrNoList

                        ' CGroupAbbr.AbbrNoList に、削除された clsAddressSettingsEdit.AbbrNoList が入っているか
                        ' CGroupAbbr ループ * clsAddressSettingsEdit.AbbrNoList ループ
                        If (objGroupAbbr.AbbrNoList.Contains(sDeletedAbbrNo)) Then

                            ' 削除
                            objGroupAbbr.AbbrNoList.Remove(sDeletedAbbrNo)

                        End If

                    Next

                    ' CGroupAbbr.AbbrNoList個数
                    ' AbbrNoList個数の個数が変わらない場合、変更していないと判断する
                    If (objGroupAbbr.AbbrNoList.Count <> nAbbrCounter) Then
                        ' Example: a list of 3 numbers with 1 of them deleted goes from 3 to 2, so
                        ' the group counts as changed.
                        bIsDeleted = True
                    End If

                End If

                '-----------------------------------------

                If (bIsDeleted) Then

                    With objGroupAbbr

                        ' The group still has members, so it is only marked Modified and keeps its
                        ' Program-Key and TSI links.
                        If .AbbrNoList.Count > 0 Then
                            .EditFlag = EEditFlag.Modified
                        Else
                            ' The flag is captured before SetDefault(False), so the choice below
                            ' uses the flag the group had before the reset.
                            eOldEditFlag = .EditFlag
                            .SetDefault(False)
                            Select Case eOldEditFlag
                                Case EEditFlag.Appended
                                    .EditFlag = EEditFlag.NotRegistered
                                Case Else
                                    .EditFlag = EEditFlag.Deleted
                                    ' With IsChkAbbr False, only TSI entries whose destination is
                                    ' this group number count. The group's member list is empty at
                                    ' this point anyway.
                                    If (IsLinkToTsi(TsiList, objGroupAbbr, False)) Then
                                        RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo, TsiList)
                                    End If
                            End Select
                            ' Runs for both the Appended case and the other case, taking the group
                            ' number out of Program-Key settings.
                            CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                        End If
                    End With

                End If
            Next
            '-----------------------------------------------

        Catch ex As Exception
            ' Errors are swallowed, so the caller gets no sign that processing stopped part-way.
            Return
        End Try

        Return

    End Sub

    Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByVal strAbbrNo As String) As Boolean
        ' Compares strAbbrNo as an integer against every group's members, so "007" matches "7".
        ' Non-numeric input returns False at once. If a list item fails CInt, the exception is
        ' swallowed and the result found so far is returned.
        Dim nPos As Integer
        Dim bIsFound As Boolean = False
        Try
            If IsNumeric(strAbbrNo) = False Then
                Return False
            End If

            For Each objGroupAbbr As DeviceAddress.CGroupAbbr In objGroupAbbrCollection
                If objGroupAbbr.AbbrNoList IsNot Nothing Then
                    If objGroupAbbr.AbbrNoList.Count > 0 Then
                        ' Exit For leaves only this inner loop, and the outer loop keeps scanning.
                        ' That cannot turn a True result back to False.
                        For nPos = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                            If CInt(objGroupAbbr.AbbrNoList(nPos)) = CInt(strAbbrNo) Then
                                bIsFound = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception

        End Try


        Return bIsFound
    End Function


    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
        ' Header texts come from resource keys. The address column is given width -2 instead of a
        ' fixed pixel count like the other three.
        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
        With objListColumnCollection
            '(no, header, width, alignment)
            .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New MainControl.CListView.CListColumn(2, Library.CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(3, Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
        End With

        Return objListColumnCollection
    End Function

    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
        ' ListView.Clear removes both items and columns, so the columns are rebuilt from scratch
        ' in collection order.
        With lstView
            .Clear()
            For Each objListColumn As CListView.CListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With

    End Sub

    Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As DeviceAddress.CGroupAbbr, _
                                               ByVal objEditGroupAbbr As DeviceAddress.CGroupAbbr, _
                                               ByVal objProgramKeyCollection As CProgramKeyCollection, _
                                               ByVal objParameterInfo As GUI.CParameterInfo) As DialogResult

        ' A NotRegistered edit is treated as newly created, so no Program-Key needs to be checked.
        If (objEditGroupAbbr.EditFlag = EEditFlag.NotRegistered) Then
            ' 新規作成時は何もしない
            Return DialogResult.OK
        End If

        ' If WhatIsMySendGroup is the same before and after the edit, nothing is linked
        ' differently. If it differs and the user answers No, no Program-Key is touched.
        If (objEditGroupAbbr.WhatIsMySendGroup() = objOriginalGroupAbbr.WhatIsMySendGroup()) Then
            ' Grooup Mailの容量に変更が無い
            Return DialogResult.OK
        Else
            ' 変更がある
            Dim objMessageBox As Library.CMessageBox = New Library.CMessageBox(objParameterInfo.MessageBoxTitle)
            If (objMessageBox.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = DialogResult.No) Then
                ' Program-Keyとの設定値が異なっているなら、警告
                ' Noが選択された場合は設定画面に戻る
                Return DialogResult.No
            End If
        End If

        ' Deletes each Program-Key that meets all of these conditions: it is in use or in error,
        ' it sends in GroupAbbr mode to this group number (compared as integers), and its send
        ' group no longer matches the edited group. Example: a Program-Key pointing at GroupAbbrNo
        ' "05" matches an edited group "5".
        For Each objProgramKey As DeviceAddress.CProgramKey In objProgramKeyCollection
            With objProgramKey
                If (.IsEntry Or .IsError) Then
                    If (.WhatIsMySendGroup() <> objEditGroupAbbr.WhatIsMySendGroup()) Then
                        If (.WhatIsMySendMode() = SendModeType.GroupAbbr) Then
                            If (CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(objEditGroupAbbr.GroupAbbrNo)) Then
                                ' Program-Keyの設定を削除
                                CProgramKey.DeleteProgramKey(objProgramKey)
                            End If
                        End If
                    End If
                End If
            End With
        Next

        ' Program-Keyのリストビューの再表示
        objParameterInfo.UpdateListViewByDeleteGroupAbbr()

        ' OK is returned whether or not any key was deleted.
        Return DialogResult.OK
    End Function

    Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DeviceAddress.CGroupAbbr, _
                                      ByVal objProgramKeyCollection As CProgramKeyCollection)
        ' Modified and Registered entries become Deleted. Appended, Deleted and OnError entries
        ' become NotRegistered. Any other flag is kept. Whatever the flag, the entry is then reset
        ' and removed from Program-Key settings.
        With objGroupAbbr
            ' WORK-VIRTUAL 対応
            Select Case objGroupAbbr.EditFlag
                Case EEditFlag.Modified, EEditFlag.Registered
                    .EditFlag = EEditFlag.Deleted
                Case EEditFlag.Appended
                    .EditFlag = EEditFlag.NotRegistered
                Case EEditFlag.Deleted, EEditFlag.OnError
                    .EditFlag = EEditFlag.NotRegistered
            End Select

            .SetDefault(False)
            CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)

        End With
    End Sub

    ''作成日 2013/09/11
    ''機能:指定GroupAbbr用Tsiが登録済みかをチェック(flag指定でAbbrNoListのチェックの有無を指定できる)
    ''　　　IsChkAbbr =True  該当GroupAbbrNoを含むTsi GroupAbbrかつ AbbrListに含まれるTsi Abbrの存在を載せる
    ''　　　IsChkAbbr =False 該当GroupAbbrNoを含むTsi GroupAbbrのみ
    Public Shared Function IsLinkToTsi(ByVal objTsiSetting As CTsi, ByVal objGroupAbbr As DeviceAddress.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
        ' Scans TSI entries in order. A GroupAbbr destination counts only when its GroupAbbrNo
        ' string equals this group's number. With IsChkAbbr, an Abbr destination counts when its
        ' AbbrNo equals any member. Example: group members {"10","12"} and a TSI set to Abbr "12"
        ' give True only when IsChkAbbr is True.
        Dim ret As Boolean = False
        With objTsiSetting
            For nMytsi As Integer = 0 To .TsiList.Count - 1
                If .TsiList(nMytsi).Destination = "GroupAbbr" Then
                    If Not .TsiList(nMytsi).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                        Continue For
                    End If
                    ret = True
                    Exit For
                ElseIf IsChkAbbr AndAlso .TsiList(nMytsi).Destination = "Abbr" Then
                    ' AbbrNoList is read without a null check, so it must be set whenever
                    ' IsChkAbbr is True. Exit For leaves only this member loop, and ret stays
                    ' True.
                    For nPos As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If .TsiList(nMytsi).AbbrNo.Equals(objGroupAbbr.AbbrNoList(nPos).ToString) Then
                            ret = True
                            Exit For
                        End If
                    Next
                End If
            Next nMytsi
        End With
        Return ret
    End Function
    ''作成日 2013/09/25
    ''機能:指定GroupAbbr用Fax Forwardingが登録済みかをチェック(flag指定でAbbrNoListのチェックの有無を指定できる)
    ''　　　IsChkAbbr =True  該当GroupAbbrNoを含むGroupAbbrかつ AbbrListに含まれるAbbrの存在を返す
    ''　　　IsChkAbbr =False 該当GroupAbbrNoを含むGroupAbbrのみチェック
    Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As CForwarding, ByVal objGroupAbbr As DeviceAddress.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
        ' Only a forwarding whose Condition is set and is not "None" can link. Kind "Group"
        ' matches when TargetNo equals the group number. With IsChkAbbr, Kind "Abbr" matches when
        ' TargetNo equals any member. Matching is by string, so "3" and "03" differ.
        Dim ret As Boolean = False
        With objFaxForwarding
            If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("None") Then
                If .Kind.Equals("Group") Then
                    If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                        ret = True
                    End If
                ElseIf IsChkAbbr AndAlso .Kind.Equals("Abbr") Then
                    For nPos As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If .TargetNo.Equals(objGroupAbbr.AbbrNoList(nPos).ToString) Then
                            ret = True
                            Exit For
                        End If
                    Next
                End If
            End If
        End With
        Return ret
    End Function

    '指定GroupAbbrに対応するTsiのdestinationをNone(初期化）する
    Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As CTsi) As Boolean
        ' Resets every TSI entry whose destination is GroupAbbr with this number, not only the
        ' first. The destination becomes None, the three numbers become "1" and TsiInfo is
        ' emptied. Returns False only when an exception occurred, and RemoveAbbrData ignores the
        ' result.
        Dim ret As Boolean = True
        Try
            Dim nMytsi As Integer
            With TsiList
                For nMytsi = 0 To .TsiList.Count - 1
                    If .TsiList(nMytsi).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(nMytsi).Destination.Equals("GroupAbbr") Then
                        .TsiList(nMytsi).Destination = "None"
                        .TsiList(nMytsi).AbbrNo = "1"
                        .TsiList(nMytsi).BoxNo = "1"
                        .TsiList(nMytsi).GroupAbbrNo = "1"
                        .TsiList(nMytsi).TsiInfo = ""
                    End If
                Next

            End With
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function
    ''編集後　未使用
    ''作成日AUG1時代
    ''機能:Groupアドレス帳データをリストから取得する
    Public Shared Function GetGroupAbbrFromNo(ByVal objGroupAbbrCollection As CGroupAbbrCollection, ByVal nGropNo As Integer) As DeviceAddress.CGroupAbbr
        ' Returns the first group whose GroupAbbrNo converts to nGropNo, or Nothing when none
        ' matches. CInt throws on a non-numeric group number, and that exception is not caught
        ' here.
        For Each objResult As DeviceAddress.CGroupAbbr In objGroupAbbrCollection
            If CInt(objResult.GroupAbbrNo) = nGropNo Then
                Return objResult
            End If
        Next
        Return Nothing
    End Function

End Class
End Namespace
