' Shared helpers for CGroupAbbr groups and their collection. They validate a group, count its
' entries, build and reset the list-view columns, and keep linked settings in step when a group or
' its member numbers change. Each change of state is written to EditFlag, moving a group among
' Registered, Appended, Modified, Deleted and NotRegistered. Both paths that clear a group,
' RemoveAbbrData and DeleteGroupAbbr, then call CProgramKey.RemoveGroupAbbrData so program keys
' drop that group number, and RemoveAbbrData also resets TSI routing through IsLinkToTsi and
' RemoveTsiGroupAbbr. The class holds no state: every object is passed in and changed in place.
Namespace Utility
    Public Class CGroupAbbr

        ''' <summary>
        ''' Sub-item indexes of the list view, used as the column positions in CreateListColumns, so
        ''' the order 0 to 5 must match the order in which columns are added.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_ADDRESS As Integer = 3
        Public Const SUBITEM_WELL_USE As Integer = 4
        Public Const SUBITEM_SEARCH_KEY As Integer = 5

        Public Shared Function Validator(ByVal objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr, ByRef strErrorResource As String) As Boolean
            ' Reset first, so an empty resource ID means the group passed.
            strErrorResource = ""

            If Not Define.Validater.Execute(objGroupAbbr) Then
                ' The error status and pattern value are read from Define.Validater after the
                ' failed Execute, and they become one resource ID through CValidateError.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True

        End Function


        ''' <summary>
        ''' Only Registered, Appended and Modified count as entries. Every other flag counts as empty. For example,
        ''' 10 items with 3 Registered, 2 Appended and 1 Deleted give 5 entries and 5 empty. The error count is
        ''' always 0.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objGroupAbbrCollection As DataObjectV613.Device.Address.CGroupAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr In objGroupAbbrCollection
                Select Case objGroupAbbr.EditFlag
                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                        intEntryCount += 1
                End Select
            Next
            intEmptyCount = objGroupAbbrCollection.Count - intEntryCount
        End Sub

        Public Shared Function IsEdited(ByVal objGroupAbbrCollection As DataObjectV613.Device.Address.CGroupAbbrCollection) As Boolean
            ' Pure delegation, so whether deleted or cleared groups count as edits is decided by
            ' the collection.
            Return objGroupAbbrCollection.IsEdited()
        End Function

        Public Shared Function IsError(ByVal objGroupAbbrCollection As DataObjectV613.Device.Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsError()
        End Function

        ''' <summary>
        ''' This removes the listed numbers from every group's member list. A group that keeps
        ''' members is set to Registered. A group left with no members is cleared and its program keys are
        ''' removed. Exceptions are swallowed, so groups handled before a failure keep their
        ''' changes.
        ''' </summary>
        Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As DataObjectV613.Device.Address.CGroupAbbrCollection, _
                                         ByVal deleteAbbrNoList As ArrayList, ByVal objProgramKeyCollection As DataObjectV613.Device.Address.CProgramKeyCollection, ByVal TsiList As DataObjectV613.Device.AdminSetting.Permanent.CTsi)

            Dim isEditAbbrNoList As Boolean ' Flag Edit AbbrNoList
            Dim intAbbrNoCount As Integer

            Try
                For Each objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr In objGroupAbbrCollection

                    ' Reset for each group, so a change in one group never marks the next one as
                    ' edited.
                    isEditAbbrNoList = False
                    If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                        ' The member count is saved before removal, so a change is detected by
                        ' comparing counts rather than by tracking each Remove. For example,
                        ' members {1,2,5} with deletions {2,9} go from 3 to 2 and mark the group
                        ' edited.
                        intAbbrNoCount = objGroupAbbr.AbbrNoList.Count
                        For Each deleteAbbrNo As String In deleteAbbrNoList
                            If (objGroupAbbr.AbbrNoList.Contains(deleteAbbrNo)) Then
                                objGroupAbbr.AbbrNoList.Remove(deleteAbbrNo)
                            End If
                        Next

                        If objGroupAbbr.AbbrNoList.Count <> intAbbrNoCount Then
                            isEditAbbrNoList = True
                        End If

                    End If

                    If isEditAbbrNoList Then
                        With objGroupAbbr
                            If .AbbrNoList.Count > 0 Then
                                ' Marked Modified; an Appended group stays Appended.
                                If .EditFlag <> DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended Then
                                    .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                                End If
                            Else

                                ' The flag is captured before SetDefault, so the branch below acts
                                ' on the state the group had before it was cleared.
                                Dim tmpEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag = .EditFlag

                                .SetDefault(False)

                                Select Case tmpEditFlag
                                    ' A group in the Appended state becomes NotRegistered. Any other state
                                    ' becomes Deleted, and TSI routing to this group number is
                                    ' reset.
                                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                                        .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                    Case Else
                                        .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                                        ' IsChkAbbr is False because only TSI entries routed to
                                        ' the group number itself matter; the member list is
                                        ' already empty. GroupAbbrNo is read after SetDefault,
                                        ' here and below, so clearing must keep the group number.
                                        If (IsLinkToTsi(TsiList, objGroupAbbr, False)) Then
                                            RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo, TsiList)
                                        End If
                                End Select

                                ' This runs for both NotRegistered and Deleted, so no program key is left
                                ' pointing at an emptied group.
                                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                            End If
                        End With
                    End If
                Next
            Catch ex As Exception
                'Do nothing
            End Try

        End Sub

        Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As DataObjectV613.Device.Address.CGroupAbbrCollection, ByVal strAbbrNo As String) As Boolean
            ' Stays False unless a match is found, so non-numeric input, an empty collection and a
            ' conversion failure all return False.
            Dim found As Boolean = False

            Try
                ' This guard lets the later CInt(strAbbrNo) run without failing on the search
                ' value. A non-numeric member number still throws in CInt, and the Catch below
                ' turns that into False.
                If Not IsNumeric(strAbbrNo) Then
                    Return found
                End If

                For Each objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr In objGroupAbbrCollection
                    Dim index As Integer
                    If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                        For index = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                            ' Both sides are compared as integers, so "007" matches a member
                            ' stored as "7".
                            If CInt(objGroupAbbr.AbbrNoList.Item(index)) = CInt(strAbbrNo) Then
                                found = True
                                ' Exit Try leaves both loops at once, and the Return after the Try
                                ' then reports True.
                                Exit Try
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
                'Do nothing
            End Try

            Return found
        End Function

        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            ' Each header text is looked up by resource key at build time. The address column is
            ' the only one given width -2, while the others have fixed pixel widths.
            Return New MainControl.CListView.CListColumnCollection From { _
                New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True), _
                New MainControl.CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True), _
                New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True), _
                New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True), _
                New MainControl.CListView.CListColumn(SUBITEM_WELL_USE, Library.CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True), _
                New MainControl.CListView.CListColumn(SUBITEM_SEARCH_KEY, Library.CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True) _
            }
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
            With lstView
                ' ListView.Clear removes columns as well as items, so the columns are added fresh
                ' each time; without it, each reset would append a duplicate set.
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' This returns OK without asking when the edit is NotRegistered or the send group is unchanged. No
        ''' leaves program keys untouched. Yes deletes the keys that conflict and then refreshes the
        ''' list.
        ''' </summary>
        Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr, ByVal objEditGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr, ByVal objProgramKeyCollection As DataObjectV613.Device.Address.CProgramKeyCollection, ByVal objParameterInfo As GUI.CParameterInfo) As Windows.Forms.DialogResult
            Dim dlgRes As Windows.Forms.DialogResult
            ' A NotRegistered edit has no data a program key could depend on, so no prompt is
            ' needed.
            If objEditGroupAbbr.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                dlgRes = Windows.Forms.DialogResult.OK
                Return dlgRes
            ElseIf objEditGroupAbbr.WhatIsMySendGroup() = objOriginalGroupAbbr.WhatIsMySendGroup() Then
                dlgRes = Windows.Forms.DialogResult.OK
                Return dlgRes
            End If

            Dim objMessage As New Library.CMessageBox(objParameterInfo.MessageBoxTitle)

            ' Only No returns early; any other result goes on to delete the conflicting keys.
            dlgRes = objMessage.ShowYesNoMsg("Message_ComfirmChangeSendGroup")
            If dlgRes = Windows.Forms.DialogResult.No Then
                Return dlgRes
            End If

            For Each objProgramKey As DataObjectV613.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' A key is deleted only if all of these hold: it is an entry or in error, it
                    ' sends to a group, it points at this group number compared as integers, and
                    ' its send group now differs from the edited group's. Or is used rather than
                    ' OrElse, so both IsEntry and IsError are evaluated.
                    If (.IsEntry() Or .IsError()) AndAlso .WhatIsMySendGroup() <> objEditGroupAbbr.WhatIsMySendGroup() AndAlso _
                        .WhatIsMySendMode() = DataObjectV613.Device.Common.CEnumDefine.SendModeType.GroupAbbr AndAlso _
                        CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(objEditGroupAbbr.GroupAbbrNo) Then
                        CProgramKey.DeleteProgramKey(objProgramKey)
                    End If
                End With
            Next

            ' The confirmed path ends with OK rather than Yes, so callers see OK both when nothing
            ' conflicted and when keys were removed.
            objParameterInfo.UpdateListViewByDeleteGroupAbbr()
            Return Windows.Forms.DialogResult.OK
        End Function

        ''' <summary>
        ''' Registered and Modified become Deleted. Appended, OnError and OnErrorDuplicate become NotRegistered. Any other flag is
        ''' kept, but the data is still cleared and linked program keys are still removed.
        ''' </summary>
        Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr, ByVal objProgramKeyCollection As DataObjectV613.Device.Address.CProgramKeyCollection)
            With objGroupAbbr
                Select Case .EditFlag
                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                        .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        .EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                ' Clearing happens after the flag is decided, and GroupAbbrNo is read after it on
                ' the next line, so clearing must keep the group number.
                .SetDefault(False)

                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
            End With
        End Sub

        ''' <summary>
        ''' Searches TsiList first and checks TsiConfiguration2.TsiList only when the first list has
        ''' no match. A "GroupAbbr" entry matches by string equality of group numbers, so "01" and
        ''' "1" differ. When IsChkAbbr is True, an "Abbr" entry matches if its AbbrNo equals the
        ''' string form of any member. The inner Exit For only leaves the member loop, but ret stays
        ''' True once set.
        ''' </summary>
        Public Shared Function IsLinkToTsi(ByVal objTsiSetting As DataObjectV613.Device.AdminSetting.Permanent.CTsi, ByVal objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean

            Dim ret As Boolean = False

            ' Check GroupAbbr TsiList
            With objTsiSetting
                For intCount As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(intCount).Destination = "GroupAbbr" Then
                        If Not .TsiList(intCount).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            Continue For
                        End If
                        ret = True
                        Exit For
                    ElseIf IsChkAbbr AndAlso .TsiList(intCount).Destination = "Abbr" Then
                        For indexAbbr As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TsiList(intCount).AbbrNo.Equals(objGroupAbbr.AbbrNoList.Item(indexAbbr).ToString()) Then
                                ret = True
                                Exit For
                            End If
                        Next
                    End If
                Next

                ' Check GroupAbbr TsiList2
                If Not ret Then
                    With .TsiConfiguration2
                        For intCount As Integer = 0 To .TsiList.Count - 1
                            If .TsiList(intCount).Destination = "GroupAbbr" Then
                                If Not .TsiList(intCount).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                                    Continue For
                                End If
                                ret = True
                                Exit For
                            ElseIf IsChkAbbr AndAlso .TsiList(intCount).Destination = "Abbr" Then
                                For indexAbbr As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                                    If .TsiList(intCount).AbbrNo.Equals(objGroupAbbr.AbbrNoList.Item(indexAbbr).ToString()) Then
                                        ret = True
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                    End With
                End If
            End With

            Return ret

        End Function

        Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CForwarding, ByVal objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean

            Dim ret As Boolean = False

            With objFaxForwarding
                ' With no condition, or "None", the function exits with False and does not compare
                ' any targets.
                If IsNothing(.Condition) OrElse .Condition.Equals("None") Then
                    Exit Function
                End If

                ' A "Group" forwarding matches on TargetNo against the group number. An "Abbr"
                ' forwarding is checked against the members only when IsChkAbbr is True; any other
                ' Kind gives False.
                If .Kind.Equals("Group") Then
                    If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                        ret = True
                    End If
                ElseIf IsChkAbbr AndAlso .Kind.Equals("Abbr") Then
                    For indexAbbr As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If .TargetNo.Equals(objGroupAbbr.AbbrNoList.Item(indexAbbr).ToString()) Then
                            ret = True
                            Exit For
                        End If
                    Next
                End If
            End With

            Return ret

        End Function

        ''' <summary>
        ''' Unlike IsLinkToTsi, both TSI lists are always scanned, so every entry routed to
        ''' sTargetNo is reset. A matching entry gets Destination "None", AbbrNo, BoxNo and
        ''' GroupAbbrNo set to "1", and empty TsiInfo. The result is False only if an exception
        ''' occurs, and entries reset before it stay reset.
        ''' </summary>
        Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As DataObjectV613.Device.AdminSetting.Permanent.CTsi) As Boolean
            Dim bRet As Boolean = True
            Dim intCount As Integer

            Try
                With TsiList
                    For intCount = 0 To .TsiList.Count - 1
                        If .TsiList(intCount).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(intCount).Destination.Equals("GroupAbbr") Then
                            .TsiList(intCount).Destination = "None"
                            .TsiList(intCount).AbbrNo = "1"
                            .TsiList(intCount).BoxNo = "1"
                            .TsiList(intCount).GroupAbbrNo = "1"
                            .TsiList(intCount).TsiInfo = ""
                        End If
                    Next

                    With .TsiConfiguration2
                        For intCount = 0 To .TsiList.Count - 1
                            If .TsiList(intCount).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(intCount).Destination.Equals("GroupAbbr") Then
                                .TsiList(intCount).Destination = "None"
                                .TsiList(intCount).AbbrNo = "1"
                                .TsiList(intCount).BoxNo = "1"
                                .TsiList(intCount).GroupAbbrNo = "1"
                                .TsiList(intCount).TsiInfo = ""
                            End If
                        Next
                    End With
                End With
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet
        End Function

        ''' <summary>
        ''' Returns the first group whose number converts to nGropNo, so "03" matches 3, and returns
        ''' Nothing when none does. A group number that CInt cannot convert throws out of this
        ''' function, since nothing here catches it.
        ''' </summary>
        Public Shared Function GetGroupAbbrFromNo(objGroupAbbrCollection As DataObjectV613.Device.Address.CGroupAbbrCollection, nGropNo As Integer) As DataObjectV613.Device.Address.CGroupAbbr

            For Each objGroupAbbr As DataObjectV613.Device.Address.CGroupAbbr In objGroupAbbrCollection
                If CInt(objGroupAbbr.GroupAbbrNo) = nGropNo Then
                    Return objGroupAbbr
                End If
            Next
            Return Nothing

        End Function

    End Class
End Namespace
