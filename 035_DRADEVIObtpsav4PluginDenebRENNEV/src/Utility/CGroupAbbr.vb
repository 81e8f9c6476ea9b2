' Shared helpers for editing a collection of group abbr records while keeping linked settings
' consistent. Each record carries an EditFlag that these helpers read (DataCount) or move between
' Registered, Appended, Modified, Deleted and NotRegistered (RemoveAbbrData, DeleteGroupAbbr).
' After such a change they strip the group from program keys through CProgramKey, and
' RemoveAbbrData also clears TSI entries found by IsLinkToTsi through RemoveTsiGroupAbbr.
' LinkCancelToProgram asks the user before deleting program keys whose send group no longer
' matches an edited group. The SUBITEM_ constants fix the column order that CreateListColumns
' builds and ResetListColumns installs.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI

Namespace Utility
    Public Class CGroupAbbr

#Region "List View Column - SubItem Index"

        ''' <summary>
        ''' Subitem indexes of the group list view. CreateListColumns creates one column per
        ''' constant in this same 0 to 5 order, so a row's subitems must follow it.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_ADDRESS As Integer = 3
        Public Const SUBITEM_WELL_USE As Integer = 4
        Public Const SUBITEM_SEARCH_KEY As Integer = 5

#End Region

#Region "Validator"

        ''' <summary>
        ''' Runs Define.Validater on one record. strErrorResource is emptied first and is set only
        ''' when False is returned, from the status and format pattern read right after the failed
        ''' call.
        ''' </summary>
        Public Shared Function Validator(ByVal objGroupAbbr As Address.CGroupAbbr, _
                                    ByRef strErrorResource As String) As Boolean

            strErrorResource = ""

            If Not Define.Validater.Execute(objGroupAbbr) Then

                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False

            Else

                Return True
            End If

        End Function

#End Region

#Region "Data Count"

        ''' <summary>
        ''' Only records whose EditFlag is Registered, Appended or Modified count as entries, and
        ''' every other record counts as empty. For example, 10 records with 3 Registered, 1
        ''' Appended and 1 Deleted give 4 entries and 6 empty.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection, _
                              ByRef intEntryCount As Integer, _
                              ByRef intEmptyCount As Integer, _
                              ByRef intErrorCount As Integer)

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objGroupAbbr As Address.CGroupAbbr In objGroupAbbrCollection

                Select Case objGroupAbbr.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                        intEntryCount += 1
                End Select

            Next

            intEmptyCount = objGroupAbbrCollection.Count - intEntryCount

        End Sub

#End Region

#Region "Is Edited"

        Public Shared Function IsEdited(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection) As Boolean

            Return objGroupAbbrCollection.IsEdited

        End Function

#End Region

#Region "Is Error"

        Public Shared Function IsError(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection) As Boolean

            Return objGroupAbbrCollection.IsError

        End Function

#End Region

#Region "Delete Abbr Data from Group Abbr"

        ''' <summary>
        ''' For every group, removes each number in deleteAbbrNoList from its member list and then
        ''' updates the group's state. A group that still has members becomes Modified. A group left
        ''' empty is reset, then either returned to NotRegistered or marked Deleted with its TSI
        ''' links cleared, and in both empty cases it is removed from the program keys.
        ''' </summary>
        Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection, _
                                            ByVal deleteAbbrNoList As ArrayList, _
                                            ByVal objProgramKeyCollection As Address.CProgramKeyCollection, _
                                            ByVal TsiList As DataObjectV71.Device.AdminSetting.Permanent.CTsi)
            Try

                Dim blnIsEdit As Boolean
                Dim intPreviousAbbrCount As Integer

                For Each objGroupAbbr As Address.CGroupAbbr In objGroupAbbrCollection

                    blnIsEdit = False

                    If Not objGroupAbbr.AbbrNoList Is Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                        intPreviousAbbrCount = objGroupAbbr.AbbrNoList.Count

                        ' Matching uses object equality through ArrayList.Contains and Remove, not
                        ' the numeric comparison of IsFoundLinkAbbrData, so "07" does not remove a
                        ' member 7. Remove also drops only the first copy of a repeated number.
                        For Each DeleteAbbrNo As String In deleteAbbrNoList
                            If objGroupAbbr.AbbrNoList.Contains(DeleteAbbrNo) Then
                                objGroupAbbr.AbbrNoList.Remove(DeleteAbbrNo)
                            End If
                        Next

                        ' A changed count is the only sign that a member was removed. Groups with
                        ' no match keep their EditFlag untouched.
                        If Not objGroupAbbr.AbbrNoList.Count = intPreviousAbbrCount Then
                            blnIsEdit = True
                        End If
                    End If

                    If blnIsEdit Then
                        With objGroupAbbr
                            If .AbbrNoList.Count > 0 Then
                                .EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            Else
                                ' The flag is captured before SetDefault runs, so the branch below
                                ' depends on the state the group had when it lost its last member.
                                Dim status As Device.Common.CEnumDefine.EEditFlag = objGroupAbbr.EditFlag
                                .SetDefault(False)
                                ' An Appended group returns to NotRegistered without any TSI
                                ' check. Any other state becomes Deleted, and because IsChkAbbr is
                                ' False, only TSI entries aimed at the group itself are cleared,
                                ' not those aimed at its former members.
                                If status = Device.Common.CEnumDefine.EEditFlag.Appended Then
                                    .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                Else
                                    .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If CGroupAbbr.IsLinkToTsi(TsiList, objGroupAbbr, False) Then
                                        RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo, TsiList)
                                    End If
                                End If
                                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                            End If
                        End With
                    End If

                Next

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "Is Link ABBR Data With Group"

        ''' <summary>
        ''' Returns True as soon as any group lists strAbbrNo as a member. Both sides are converted
        ''' to Integer before comparing, so "007" matches a member 7. A non-numeric strAbbrNo
        ''' returns False without scanning, and a conversion failure inside the loop also yields
        ''' False.
        ''' </summary>
        Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As Address.CGroupAbbrCollection, ByVal strAbbrNo As String) As Boolean

            Dim intAbbrCount As Integer

            Try

                Dim blnReturnValue As Boolean = False

                If IsNumeric(strAbbrNo) Then

                    For Each objGroupAbbr As Address.CGroupAbbr In objGroupAbbrCollection

                        If Not objGroupAbbr.AbbrNoList Is Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then

                            For intAbbrCount = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                If CType(objGroupAbbr.AbbrNoList(intAbbrCount), Integer) = CType(strAbbrNo, Integer) Then

                                    blnReturnValue = True
                                    Return blnReturnValue
                                End If

                            Next

                        End If
                    Next

                End If

                Return blnReturnValue

            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region "CreateListColumns"

        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

            Return New MainControl.CListView.CListColumnCollection() From _
            {
                New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True),
                New MainControl.CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True),
                New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True),
                New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True),
                New MainControl.CListView.CListColumn(SUBITEM_WELL_USE, Library.CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True),
                New MainControl.CListView.CListColumn(SUBITEM_SEARCH_KEY, Library.CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True)
            }

        End Function

#End Region

#Region "ResetListColumns"

        ''' <summary>
        ''' ListView.Clear removes all items as well as all columns, so callers must refill the rows
        ''' after resetting the columns.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)

            With lstView

                .Clear()
                For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next

            End With

        End Sub

#End Region

#Region "Link Cancel To Program"

        ''' <summary>
        ''' Decides whether an edit to a group may stand when its send group changed. If the edited
        ''' group is NotRegistered, or its send group equals the original's, OK is returned with no
        ''' prompt. Otherwise the user is asked: No returns No and leaves program keys untouched,
        ''' while Yes deletes conflicting program keys, refreshes the list through objParameterInfo
        ''' and returns OK.
        ''' </summary>
        Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As Address.CGroupAbbr, _
                                   ByVal objEditGroupAbbr As Address.CGroupAbbr, _
                                   ByVal objProgramKeyCollection As Address.CProgramKeyCollection, _
                                   ByVal objParameterInfo As GUI.CParameterInfo) As Windows.Forms.DialogResult

            If objEditGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                Return Windows.Forms.DialogResult.OK
            ElseIf objEditGroupAbbr.WhatIsMySendGroup = objOriginalGroupAbbr.WhatIsMySendGroup Then
                Return Windows.Forms.DialogResult.OK
            Else

                Dim objDoubleClickMessageshow As Library.CMessageBox = New Library.CMessageBox(objParameterInfo.MessageBoxTitle)

                If objDoubleClickMessageshow.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = Windows.Forms.DialogResult.No Then
                    Return Windows.Forms.DialogResult.No
                Else
                    For Each objProgramKey As Address.CProgramKey In objProgramKeyCollection
                        With objProgramKey
                            ' A key conflicts when it is an entry or in error, sends in GroupAbbr
                            ' mode, names this group by number, and has a send group that differs
                            ' from the edited group's new one. The numbers are compared as
                            ' Integer, so "03" equals "3". Keys already on the new send group
                            ' survive.
                            If (.IsEntry Or .IsError) AndAlso _
                               .WhatIsMySendGroup <> objEditGroupAbbr.WhatIsMySendGroup AndAlso _
                               .WhatIsMySendMode = Device.Common.CEnumDefine.SendModeType.GroupAbbr AndAlso _
                               CType(.SendConfiguration.AddressInfo.GroupAbbrNo, Integer) = CType(objEditGroupAbbr.GroupAbbrNo, Integer) Then
                                CProgramKey.DeleteProgramKey(objProgramKey)
                            End If
                        End With
                    Next

                    objParameterInfo.UpdateListViewByDeleteGroupAbbr()

                    Return Windows.Forms.DialogResult.OK
                End If

            End If

        End Function

#End Region

        ''' <summary>
        ''' Marks one group removed and detaches it from program keys. Modified and Registered
        ''' become Deleted, while Appended, ErrorRegist and ErrorModify become NotRegistered. Any
        ''' other flag is left as it is, but SetDefault and the program key cleanup still run.
        ''' Unlike the empty-group path in RemoveAbbrData, TSI entries are not touched.
        ''' </summary>
        Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As Address.CGroupAbbr, ByVal objProgramKeyCollection As Address.CProgramKeyCollection)

            With objGroupAbbr

                Select Case .EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Registered
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case Device.Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case Device.Common.CEnumDefine.EEditFlag.ErrorRegist, Device.Common.CEnumDefine.EEditFlag.ErrorModify
                        .EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select

                .SetDefault(False)

                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)


            End With

        End Sub

#Region "IsLinkToTsi"

        ''' <summary>
        ''' TsiList is searched first, and TsiConfiguration2.TsiList only if nothing matched there.
        ''' An entry matches when its destination is "GroupAbbr" and its GroupAbbrNo text equals the
        ''' group's, so "3" and "03" differ. With IsChkAbbr True, an "Abbr" entry also matches when
        ''' its AbbrNo equals any member's text.
        ''' </summary>
        Public Shared Function IsLinkToTsi(ByVal objTsiSetting As Device.AdminSetting.Permanent.CTsi, _
                                    ByVal objGroupAbbr As Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean

            Dim blnIsLinkToTsi As Boolean = False

            With objTsiSetting
                For intTsi As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(intTsi).Destination = "GroupAbbr" Then
                        If .TsiList(intTsi).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            blnIsLinkToTsi = True
                            Exit For
                        End If
                    ElseIf IsChkAbbr AndAlso .TsiList(intTsi).Destination = "Abbr" Then
                        For intAbbrCount As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TsiList(intTsi).AbbrNo.Equals(objGroupAbbr.AbbrNoList(intAbbrCount).ToString) Then
                                blnIsLinkToTsi = True
                                ' This Exit For leaves only the member loop. The outer scan
                                ' continues, but the result is already True and is never reset.
                                Exit For
                            End If
                        Next
                    End If
                Next

                If Not blnIsLinkToTsi Then
                    With .TsiConfiguration2
                        For intTsi As Integer = 0 To .TsiList.Count - 1
                            If .TsiList(intTsi).Destination = "GroupAbbr" Then
                                If .TsiList(intTsi).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                                    blnIsLinkToTsi = True
                                    Exit For
                                End If
                            ElseIf IsChkAbbr AndAlso .TsiList(intTsi).Destination = "Abbr" Then
                                For intAbbrCount As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                                    If .TsiList(intTsi).AbbrNo.Equals(objGroupAbbr.AbbrNoList(intAbbrCount).ToString) Then
                                        blnIsLinkToTsi = True
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                    End With
                End If

            End With

            Return blnIsLinkToTsi

        End Function

#End Region

#Region "IsLinkToFaxForwarding"

        ''' <summary>
        ''' A forwarding setting counts only when Condition is set and not "None". Kind "Group"
        ''' matches when TargetNo equals the group number as text. Kind "Abbr" matches a member
        ''' number only when IsChkAbbr is True.
        ''' </summary>
        Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As Device.AdminSetting.Permanent.Parameter.CForwarding, _
                                ByVal objGroupAbbr As Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean

            Dim blnIsLinkToFaxForwarding As Boolean = False
            With objFaxForwarding
                If IsNothing(.Condition) = False AndAlso .Condition.Equals("None") = False Then
                    If .Kind.Equals("Group") Then
                        If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            blnIsLinkToFaxForwarding = True
                        End If
                    ElseIf IsChkAbbr AndAlso .Kind.Equals("Abbr") Then
                        For intAbbrCount As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TargetNo.Equals(objGroupAbbr.AbbrNoList(intAbbrCount).ToString) Then
                                blnIsLinkToFaxForwarding = True
                                Exit For
                            End If
                        Next
                    End If
                End If

            End With

            Return blnIsLinkToFaxForwarding

        End Function

#End Region

#Region "RemoveTsiGroupAbbr"

        ''' <summary>
        ''' In both TsiList and TsiConfiguration2.TsiList, unlinks every entry aimed at "GroupAbbr"
        ''' whose GroupAbbrNo equals sTargetNo. Its destination becomes "None", AbbrNo, BoxNo and
        ''' GroupAbbrNo are reset to "1", and TsiInfo is emptied. Returns False if an exception
        ''' occurs, and entries already reset keep their new values.
        ''' </summary>
        Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As Device.AdminSetting.Permanent.CTsi) As Boolean

            Dim blnReturnValue As Boolean = True
            Try
                With TsiList
                    For intNoCount As Integer = 0 To .TsiList.Count - 1
                        If .TsiList(intNoCount).GroupAbbrNo.Equals(sTargetNo) AndAlso _
                            .TsiList(intNoCount).Destination.Equals("GroupAbbr") Then
                            .TsiList(intNoCount).Destination = "None"
                            .TsiList(intNoCount).AbbrNo = "1"
                            .TsiList(intNoCount).BoxNo = "1"
                            .TsiList(intNoCount).GroupAbbrNo = "1"
                            .TsiList(intNoCount).TsiInfo = ""
                        End If
                    Next
                    With .TsiConfiguration2
                        For intNoCount As Integer = 0 To .TsiList.Count - 1
                            If .TsiList(intNoCount).GroupAbbrNo.Equals(sTargetNo) AndAlso _
                            .TsiList(intNoCount).Destination.Equals("GroupAbbr") Then
                                .TsiList(intNoCount).Destination = "None"
                                .TsiList(intNoCount).AbbrNo = "1"
                                .TsiList(intNoCount).BoxNo = "1"
                                .TsiList(intNoCount).GroupAbbrNo = "1"
                                .TsiList(intNoCount).TsiInfo = ""
                            End If
                        Next
                    End With
                End With

            Catch ex As Exception
                blnReturnValue = False
            End Try

            Return blnReturnValue

        End Function


#End Region
#Region "GetGroupAbbrFromNo"

        ''' <summary>
        ''' Returns the first group whose number converts to nGropNo, so 5 finds "005", or Nothing
        ''' if none matches. A group number that cannot convert to Integer throws, since nothing
        ''' here catches it.
        ''' </summary>
        Public Shared Function GetGroupAbbrFromNo(ByVal objGroupAbbrCollection As Device.Address.CGroupAbbrCollection, ByVal nGropNo As Integer) As DataObjectV71.Device.Address.CGroupAbbr

            For Each obj As DataObjectV71.Device.Address.CGroupAbbr In objGroupAbbrCollection
                If CType(obj.GroupAbbrNo, Integer) = nGropNo Then
                    Return obj
                End If
            Next
            Return Nothing
        End Function

#End Region

    End Class

End Namespace
