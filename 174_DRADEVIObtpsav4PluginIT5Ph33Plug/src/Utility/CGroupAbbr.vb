' Shared helpers for group dial entries, and for the TSI settings, fax forwarding settings and
' program keys that refer to a group by its number. Each group holds a list of member numbers
' (AbbrNoList) and an edit flag. The deletion paths set the flag so that a Registered group
' becomes Deleted and an unsaved one becomes NotRegistered. They then call
' CProgramKey.RemoveGroupAbbrData so program keys that point at the cleared group number are
' cleaned up. The link checks compare numbers as strings, first against TsiList and then against
' TsiConfiguration2, while the list view helpers build columns whose indices are the SUBITEM
' constants.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

Namespace Utility

Public Class CGroupAbbr

    ''' <summary>
    ''' Column indices used by CreateListColumns; the order of the constants is the order in which
    ''' the columns are added to the list view.
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2
    Public Const SUBITEM_ADDRESS As Integer = 3
    Public Const SUBITEM_WELL_USE As Integer = 4
    Public Const SUBITEM_SEARCH_KEY As Integer = 5

    ''' <summary>
    ''' Runs the shared Validater on one group; on failure it turns the validator's ErrorStatus and
    ''' format pattern value into a resource key through CValidateError and returns False.
    ''' </summary>
    Public Shared Function Validator(objGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr, ByRef strErrorResource As String) As Boolean

        ' Cleared first so the caller never sees a key left over from an earlier call, and so
        ' success always returns an empty key.
        strErrorResource = ""

        ' Validate
        If Not Validater.Execute(objGroupAbbr) Then
            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)

            Return False
        End If

        Return True

    End Function

    ''' <summary>Group Dial Abbr（一覧、入力）</summary>
    ''' <param name="objGroupAbbrCollection"></param>
    ''' <param name="intEntryCount"></param>
    ''' <param name="intEmptyCount"></param>
    ''' <param name="intErrorCount"></param>
    ''' <remarks></remarks>
    Public Shared Sub DataCount( _
                ByVal objGroupAbbrCollection As DataObjectV67.Device.Address.CGroupAbbrCollection, _
                ByRef intEntryCount As Integer, _
                ByRef intEmptyCount As Integer, _
                ByRef intErrorCount As Integer)

        ' All three outputs are ByRef and are reset here; intErrorCount is not incremented
        ' anywhere below, so it is 0 on return.
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0

        ' A group counts as used when its flag is Registered, Appended or OnError; any other flag
        ' counts as empty.
        For Each objDataGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr In objGroupAbbrCollection
            Select Case objDataGroupAbbr.EditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered, _
                     DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    intEntryCount += 1
            End Select
        Next

        ' Example: 10 groups, 3 Registered and 1 Appended, give intEntryCount 4 and intEmptyCount
        ' 6.
        intEmptyCount = objGroupAbbrCollection.Count - intEntryCount

    End Sub

    Public Shared Function IsEdited(objGroupAbbrCollection As DataObjectV67.Device.Address.CGroupAbbrCollection) As Boolean
        Return objGroupAbbrCollection.IsEdited()
    End Function

    Public Shared Function IsError(objGroupAbbrCollection As DataObjectV67.Device.Address.CGroupAbbrCollection) As Boolean
        Return objGroupAbbrCollection.IsError()
    End Function

    ''' <summary>
    ''' Delete a list of Abbrs with a list of AbbrNo.
    ''' </summary>
    ''' <remarks>Using in delete flow only</remarks>
    ''' <param name="deleteAbbrNoList"></param>
    ''' <param name="objProgramKeyCollection"></param>
    ''' <param name="TsiList"></param>
    Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As DataObjectV67.Device.Address.CGroupAbbrCollection,
                                     ByVal deleteAbbrNoList As ArrayList,
                                     ByVal objProgramKeyCollection As DataObjectV67.Device.Address.CProgramKeyCollection,
                                     ByVal TsiList As DataObjectV67.Device.AdminSetting.Permanent.CTsi)
        ' For each group, every number in deleteAbbrNoList is removed from its member list, and
        ' the group is updated only if something was actually removed. A group that keeps members
        ' becomes Appended; a group left empty is reset and its linked program keys are cleared.
        ' An exception ends the loop silently, and groups already processed stay changed.
        Try

            Dim blnResult As Boolean
            Dim numberOfAbbr As Integer
            Dim eEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            For Each objGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr In objGroupAbbrCollection
                blnResult = False
                If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                    ' The count is captured before removal because deleteAbbrNoList may hold
                    ' numbers this group does not contain. Example: members {"3","5","7"} and
                    ' delete list {"5","9"} go from 3 to 2, so the group is marked changed.
                    numberOfAbbr = objGroupAbbr.AbbrNoList.Count

                    For Each strAbbrNo As String In deleteAbbrNoList
                        If objGroupAbbr.AbbrNoList.Contains(strAbbrNo) Then
                            objGroupAbbr.AbbrNoList.Remove(strAbbrNo)
                        End If
                    Next

                    If objGroupAbbr.AbbrNoList.Count <> numberOfAbbr Then
                        blnResult = True
                    End If
                End If


                If blnResult = True Then
                    With objGroupAbbr
                        If .AbbrNoList.Count > 0 Then
                            ' A group that still has members is marked Appended even if it was
                            ' Registered, so it is treated as edited.
                            .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                        Else
                            ' The flag is saved before SetDefault so the choice below uses the
                            ' state the group had before the reset.
                            eEditFlag = .EditFlag
                            .SetDefault(False)

                            Select Case eEditFlag
                                ' A Registered group becomes Deleted. Any other group becomes
                                ' NotRegistered, and only in that case are TSI entries that point
                                ' at it released. IsChkAbbr is False, so only direct group links
                                ' are checked.
                                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                                    .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                                Case Else
                                    .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                                    If CGroupAbbr.IsLinkToTsi(TsiList, objGroupAbbr, False) Then
                                        CGroupAbbr.RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo, TsiList)
                                    End If
                            End Select

                            ' Program keys that send to this group number are cleared in both
                            ' branches.
                            CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)

                        End If
                    End With

                End If

            Next
        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Check if abbr is linking to Group
    ''' </summary>
    ''' <param name="objGroupAbbrCollection"></param>
    ''' <param name="strAbbrNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As DataObjectV67.Device.Address.CGroupAbbrCollection, _
                                               ByVal strAbbrNo As String) As Boolean
        ' Returns True as soon as any group's member list holds a number numerically equal to
        ' strAbbrNo. CInt is used, so "007" matches "7". Non-numeric input returns False without a
        ' scan, and a conversion exception is caught, leaving the result False.
        Dim blnResult As Boolean = False
        Try

            If IsNumeric(strAbbrNo) Then
                For Each objGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr In objGroupAbbrCollection
                    Dim intPos As Integer
                    If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                        ' The scan runs backwards, but the order does not change the result
                        ' because it stops at the first match and jumps to the return.
                        For intPos = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                            If CInt(objGroupAbbr.AbbrNoList(intPos)) = CInt(strAbbrNo) Then
                                blnResult = True
                                GoTo END_IsFoundLinkAbbrData
                            End If
                        Next
                    End If
                Next

            End If
        Catch ex As Exception
        Finally

        End Try
END_IsFoundLinkAbbrData:
        Return blnResult
    End Function

    ''' <summary>
    ''' Builds one column per SUBITEM index, each with a header text from CResource, a width and an
    ''' alignment.
    ''' </summary>
    Public Shared Function CreateListColumns() As CListView.CListColumnCollection
        Dim objListColumnCollection As New CListView.CListColumnCollection

        With objListColumnCollection
            .Add(New CListView.CListColumn(CGroupAbbr.SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(CGroupAbbr.SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New CListView.CListColumn(CGroupAbbr.SUBITEM_NAME, CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(CGroupAbbr.SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(CGroupAbbr.SUBITEM_WELL_USE, CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(CGroupAbbr.SUBITEM_SEARCH_KEY, CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True))
        End With

        Return objListColumnCollection
    End Function

    ''' <summary>
    ''' ListView.Clear removes both items and columns, so the view is left with only the columns
    ''' from the collection, in collection order.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, _
                                       ByVal lstView As ListView)
        With lstView
            .Clear()
            For Each objListColumn As CListView.CListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    ''' <summary>
    ''' When the edited group's send group differs from the original, asks the user to confirm. On
    ''' Yes, it deletes the program keys that no longer fit the new send group and refreshes the
    ''' list view. It returns OK without prompting when the group is being deleted or the send group
    ''' is unchanged, and returns No with nothing changed if the user declines.
    ''' </summary>
    Public Shared Function LinkCancelToProgram( _
                  objOriginalGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr, _
                  objEditGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr, _
                  objProgramKeyCollection As DataObjectV67.Device.Address.CProgramKeyCollection, _
                  objParameterInfo As GUI.CParameterInfo) As DialogResult

        If objEditGroupAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted Then
            Return DialogResult.OK
        End If

        'Group No.が変わっていない場合は何もせず復帰
        If objEditGroupAbbr.WhatIsMySendGroup = objOriginalGroupAbbr.WhatIsMySendGroup Then
            Return DialogResult.OK
        End If

        Dim messageBox As New CMessageBox(objParameterInfo.MessageBoxTitle)
        If messageBox.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = DialogResult.No Then
            Return DialogResult.No
        End If

        For Each objProgramKey As DataObjectV67.Device.Address.CProgramKey In objProgramKeyCollection
            With objProgramKey
                ' A key is deleted only if it is in use (entry or error), sends in GroupAbbr mode
                ' to this group number, and has a different send group. Example: group 3 changes
                ' from send group 1 to 2; a key for group 3 with send group 1 is deleted, and one
                ' already at 2 is kept. Group numbers are compared with CInt, so "03" equals "3".
                If (.IsEntry = True Or .IsError = True) AndAlso _
                   .WhatIsMySendGroup <> objEditGroupAbbr.WhatIsMySendGroup AndAlso _
                   .WhatIsMySendMode = DataObjectV67.Device.Common.CEnumDefine.SendModeType.GroupAbbr AndAlso _
                   CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(objEditGroupAbbr.GroupAbbrNo) Then
                    CProgramKey.DeleteProgramKey(objProgramKey)
                End If
            End With
        Next

        ' The list view is refreshed once, after all deletions.
        objParameterInfo.UpdateListViewByDeleteGroupAbbr()

        Return DialogResult.OK
    End Function

    ''' <summary>
    ''' Appended and OnError groups become NotRegistered, because OnError matches the first case,
    ''' while Registered groups become Deleted. Groups with any other flag keep their flag but are
    ''' still reset, and program keys for the group number are cleared in every case.
    ''' </summary>
    Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr, _
                                      ByVal objProgramKeyCollection As DataObjectV67.Device.Address.CProgramKeyCollection)
        With objGroupAbbr
            Select Case .EditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError, _
                     DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    .EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select

            .SetDefault(False)
            CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
        End With
    End Sub


    ''' <summary>
    ''' Get Tsi List have link with Group
    ''' </summary>
    ''' <param name="objTsiSetting">List all Transmission Setting</param>
    ''' <param name="objGroupAbbr">Current Group Address</param>
    ''' <param name="IsChkAbbr"></param>
    ''' <returns>True if linking, false if doesn't</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  2017.04.11
    '''  Chage Return type from  DataObjectV67.Device.AdminSetting.Permanent.Parameter.CTsiCollection to Boolean to reduct quantity of code processing.
    ''' </history>
    Public Shared Function IsLinkToTsi(ByVal objTsiSetting As DataObjectV67.Device.AdminSetting.Permanent.CTsi, _
                                       ByVal objGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr, _
                                       Optional IsChkAbbr As Boolean = False) As Boolean

        ' Searches TsiList first and TsiConfiguration2 only if nothing was found. An entry with
        ' Destination "GroupAbbr" links when its GroupAbbrNo string equals the group number. With
        ' IsChkAbbr True, an entry with Destination "Abbr" links when its AbbrNo equals any member
        ' number as a string. The string equality means "03" does not match "3", unlike
        ' IsFoundLinkAbbrData.
        Dim bIsLinkTSI As Boolean = False
        With objTsiSetting

            For i As Integer = 0 To .TsiList.Count - 1
                If .TsiList(i).Destination = "GroupAbbr" Then
                    If .TsiList(i).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                        bIsLinkTSI = True
                        Exit For
                    End If
                ElseIf IsChkAbbr AndAlso .TsiList(i).Destination = "Abbr" Then
                    For n As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If .TsiList(i).AbbrNo.Equals(objGroupAbbr.AbbrNoList(n).ToString) Then
                            bIsLinkTSI = True
                            ' This Exit For leaves only the member loop; the outer loop keeps
                            ' scanning, but the result stays True.
                            Exit For
                        End If
                    Next
                End If
            Next

            If Not bIsLinkTSI Then
                With .TsiConfiguration2
                    For i As Integer = 0 To .TsiList.Count - 1
                        If .TsiList(i).Destination = "GroupAbbr" Then
                            If .TsiList(i).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                                bIsLinkTSI = True
                                Exit For
                            End If
                        ElseIf IsChkAbbr AndAlso .TsiList(i).Destination = "Abbr" Then
                            For n As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                                If .TsiList(i).AbbrNo.Equals(objGroupAbbr.AbbrNoList(n).ToString) Then
                                    bIsLinkTSI = True
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End With
            End If
        End With

        Return bIsLinkTSI
    End Function

    ' Check if Group linking with Fax Forwarding
    Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CForwarding, _
                                                 ByVal objGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr, _
                                                 Optional IsChkAbbr As Boolean = False) As Boolean

        ' A forwarding counts only when Condition is set and is not "None". Kind "Group" compares
        ' TargetNo with the group number. Kind "Abbr" is checked only when IsChkAbbr is True, and
        ' matches if TargetNo equals any member number as a string.
        Dim bIsLinkFax As Boolean = False

        With objFaxForwarding
            If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("None") Then
                If .Kind.Equals("Group") Then
                    If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then bIsLinkFax = True
                ElseIf IsChkAbbr AndAlso .Kind.Equals("Abbr") Then
                    For n As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If .TargetNo.Equals(objGroupAbbr.AbbrNoList(n).ToString) Then
                            bIsLinkFax = True
                            Exit For
                        End If
                    Next
                End If
            End If
        End With
        Return bIsLinkFax
    End Function

    ''' <summary>
    ''' In both TsiList and TsiConfiguration2, each entry whose Destination is "GroupAbbr" and whose
    ''' GroupAbbrNo equals sTargetNo is set to Destination "None", with fixed number fields and an
    ''' empty TsiInfo. Entries for other groups or for member numbers are left alone. It returns
    ''' False only on an exception, and entries changed before the exception stay changed.
    ''' </summary>
    Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, _
                                               ByRef TsiList As DataObjectV67.Device.AdminSetting.Permanent.CTsi) As Boolean
        Dim blnResult As Boolean = True

        Try

            With TsiList
                For i As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(i).GroupAbbrNo.Equals(sTargetNo) AndAlso _
                       .TsiList(i).Destination.Equals("GroupAbbr") Then
                        .TsiList(i).Destination = "None"
                        .TsiList(i).AbbrNo = "1"
                        .TsiList(i).BoxNo = "1"
                        .TsiList(i).GroupAbbrNo = "1"
                        .TsiList(i).TsiInfo = ""
                    End If
                Next

                With .TsiConfiguration2
                    For i As Integer = 0 To .TsiList.Count - 1
                        If .TsiList(i).GroupAbbrNo.Equals(sTargetNo) AndAlso _
                           .TsiList(i).Destination.Equals("GroupAbbr") Then
                            .TsiList(i).Destination = "None"
                            .TsiList(i).AbbrNo = "1"
                            .TsiList(i).BoxNo = "1"
                            .TsiList(i).GroupAbbrNo = "1"
                            .TsiList(i).TsiInfo = ""
                        End If
                    Next
                End With
            End With

        Catch ex As Exception
            blnResult = False
        Finally

        End Try

        Return blnResult
    End Function

    ''' <summary>
    ''' Lấy ra Group có GroupNo được truyền vào
    ''' </summary>
    ''' <param name="objGroupAbbrCollection"></param>
    ''' <param name="nGropNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetGroupAbbrFromNo(ByVal objGroupAbbrCollection As DataObjectV67.Device.Address.CGroupAbbrCollection, _
                                              ByVal nGropNo As Integer) As DataObjectV67.Device.Address.CGroupAbbr

        ' Returns the first group whose number converts to nGropNo, or Nothing if none matches. A
        ' non-numeric group number makes CInt throw, and the exception is not caught here.
        For Each objGroupAbbr As DataObjectV67.Device.Address.CGroupAbbr In objGroupAbbrCollection
            If CInt(objGroupAbbr.GroupAbbrNo) = nGropNo Then
                Return objGroupAbbr
            End If
        Next

        Return Nothing
    End Function

End Class

End Namespace
