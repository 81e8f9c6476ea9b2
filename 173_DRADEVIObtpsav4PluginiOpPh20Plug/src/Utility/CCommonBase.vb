' Static helpers for editing group abbreviated-dial entries and prefix/suffix settings: they
' validate an entry, count slots, detect edits and errors, and build list-view columns. The group
' helpers also keep related records consistent when data is removed. Abbreviation numbers removed
' from groups may empty a group; an emptied group is reset, and TSI entries and program keys that
' point to it are cleaned up. Changing a group's send group can delete program keys that target
' it, after the user confirms. All group state is carried by each entry's EditFlag, which these
' methods read and rewrite.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.MainControl

Namespace Utility

    ''' <summary>
    ''' Shared helpers for group abbreviation entries, driven by each entry's EditFlag and
    ''' AbbrNoList. The SUBITEM constants are the column indexes that CreateListColumns uses to
    ''' build the group list view.
    ''' </summary>
    Public Class CGroupAbbr
        ''' <summary>validate value on GroupAbbr</summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>
        ''' Column index for the entry number, right after the edit-mode status column at index 0.
        ''' </summary>
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_ADDRESS As Integer = 3

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check all validate follow the definition
        ''' </summary>
        ''' <returns>True or False</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Validator(ByVal objGroupAbbr As DataObjectV34.Device.Address.CGroupAbbr, ByRef strErrorResource As String) As Boolean
            ' The error key is cleared first, so a caller that reads it after a True result always
            ' gets an empty string.
            strErrorResource = ""
            ' Validater keeps its error state in shared members, so ErrorStatus and
            ' ErrorFormatPatternValue must be read right after this Execute call, before any other
            ' validation runs.
            If Validater.Execute(objGroupAbbr) = False Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Counting the number of data
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Sub DataCount(ByVal objGroupAbbrCollection As DataObjectV34.Device.Address.CGroupAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            ' All three outputs are reset before counting, so callers can reuse the same variables
            ' between calls.
            intEntryCount = 0 : intEmptyCount = 0 : intErrorCount = 0
            ' Only Modified, Appended and Registered entries count as entries; any other flag,
            ' such as Deleted, falls through uncounted.
            For Each objGroupAbbr As DataObjectV34.Device.Address.CGroupAbbr In objGroupAbbrCollection
                Select Case objGroupAbbr.EditFlag
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                        intEntryCount += 1
                End Select
            Next
            ' Empty is derived rather than counted. For example, a collection of 10 slots with 3
            ' Modified entries and 1 Deleted entry gives an entry count of 3 and an empty count of
            ' 7.
            intEmptyCount = objGroupAbbrCollection.Count - intEntryCount
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check value have changed
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function IsEdited(ByVal objGroupAbbrCollection As DataObjectV34.Device.Address.CGroupAbbrCollection) As Boolean
            ' The edit check is left entirely to the collection's own IsEdited.
            Return objGroupAbbrCollection.IsEdited()
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check exist error in list
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function IsError(ByVal objGroupAbbrCollection As DataObjectV34.Device.Address.CGroupAbbrCollection) As Boolean
            ' The error check is left entirely to the collection's own IsError.
            Return objGroupAbbrCollection.IsError()
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Remove Abbr No
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As DataObjectV34.Device.Address.CGroupAbbrCollection, _
                                         ByVal deleteAbbrNoList As ArrayList, _
                                         ByVal objProgramKeyCollection As DataObjectV34.Device.Address.CProgramKeyCollection, _
                                         ByVal TsiList As DataObjectV34.Device.AdminSetting.Permanent.CTsi)
            ' Any exception ends the whole loop and is caught with no action, so groups after the
            ' failing one are left as they were and the caller is not told.
            Try
                Dim deleteAbbrNo As String
                For Each groupAbbr As DataObjectV34.Device.Address.CGroupAbbr In objGroupAbbrCollection
                    Dim deleteFlg As Boolean = False
                    ' Groups with no abbreviation list, or an empty one, are skipped, so an
                    ' already-empty group is never reset again here.
                    If Not groupAbbr.AbbrNoList Is Nothing AndAlso groupAbbr.AbbrNoList.Count > 0 Then
                        ' The count before removal is kept so that a change in count can show that
                        ' at least one abbreviation was taken out of this group.
                        Dim countCheck As Integer = groupAbbr.AbbrNoList.Count
                        For Each deleteAbbrNo In deleteAbbrNoList
                            ' Matching uses Contains and Remove, so a value in deleteAbbrNoList
                            ' must equal the stored list item as stored; it is not compared as a
                            ' number.
                            If groupAbbr.AbbrNoList.Contains(deleteAbbrNo) Then
                                groupAbbr.AbbrNoList.Remove(deleteAbbrNo)
                            End If
                        Next
                        ' Example: AbbrNoList {"3","5"} with deleteAbbrNoList {"5"} drops the
                        ' count from 2 to 1, so the group is marked changed.
                        If Not groupAbbr.AbbrNoList.Count = countCheck Then
                            deleteFlg = True
                        End If
                    End If
                    If deleteFlg = True Then
                        With groupAbbr
                            ' A group that still has members stays in place and is flagged
                            ' Modified. In the example above, {"3"} remains.
                            If .AbbrNoList.Count > 0 Then
                                .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            Else
                                ' The flag is read before SetDefault is called, so the Select
                                ' below acts on the flag the group had before the reset.
                                Dim EEdit As DataObjectV34.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                                .SetDefault(False)
                                Select Case EEdit
                                    ' A group that was Appended and has just been emptied is
                                    ' returned to Registered instead of being flagged Deleted.
                                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                                        .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                    Case Else
                                        ' Any other emptied group is flagged Deleted. TSI entries
                                        ' that target its group number are then reset through
                                        ' RemoveTsiGroupAbbr, and that method's return value is
                                        ' not checked.
                                        .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                        If CGroupAbbr.IsLinkToTsi(TsiList, groupAbbr) = True Then
                                            RemoveTsiGroupAbbr(groupAbbr.GroupAbbrNo, TsiList)
                                        End If
                                End Select
                                ' On both paths for an emptied group, the program keys that
                                ' reference this group number are cleaned up.
                                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                            End If
                        End With
                    End If
                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check groupnabbr has exist abrrreserve no
        ''' </summary>
        ''' <remarks>add 20100622</remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As DataObjectV34.Device.Address.CGroupAbbrCollection, ByVal strAbbrNo As String) As Boolean
            ' The result stays False unless a match is found. It is also False when strAbbrNo is
            ' not numeric, or when an exception is caught before any match.
            Dim found As Boolean = False
            Try
                If IsNumeric(strAbbrNo) Then
                    Dim intCnt As Integer = 0
                    For Each Abbr As DataObjectV34.Device.Address.CGroupAbbr In objGroupAbbrCollection
                        If Not Abbr.AbbrNoList Is Nothing AndAlso Abbr.AbbrNoList.Count > 0 Then
                            For intCnt = Abbr.AbbrNoList.Count - 1 To 0 Step -1
                                ' Both sides go through CInt, so the match is numeric: "05"
                                ' matches "5". A list item that CInt cannot convert throws, and
                                ' the Catch then returns False.
                                If CInt(Abbr.AbbrNoList.Item(intCnt)) = CInt(strAbbrNo) Then
                                    found = True
                                    ' Exit Try leaves both loops at the first match in any group.
                                    ' The backward scan order does not change the result.
                                    Exit Try
                                End If
                            Next
                        End If
                    Next

                End If
            Catch ex As Exception

            End Try
            Return found
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Create List column for GroupAbbr
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            ' The columns are built in index order: status, number, group name, address. The
            ' SUBITEM constants supply each column's index, and the widths are 65, 40, 150 and -2.
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Reset List Columns
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            ' ListView.Clear removes both items and columns, so any existing rows are gone after
            ' this call and must be added again after the columns.
            With lstView
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Link cancel to program
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As DataObjectV34.Device.Address.CGroupAbbr, ByVal objEditGroupAbbr As DataObjectV34.Device.Address.CGroupAbbr, ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal objParameterInfo As CParameterInfo) As DialogResult
            ' Returns OK when nothing needs to change, No when the user declines, and OK after
            ' deleting the program keys that are affected.
            With objEditGroupAbbr
                ' A Registered entry skips the check entirely, so no prompt is shown for it.
                If .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered Then Return DialogResult.OK
                ' When the send group the entry reports is unchanged from the original entry, the
                ' program keys cannot conflict, and the method returns without asking.
                If .WhatIsMySendGroup = objOriginalGroupAbbr.WhatIsMySendGroup() Then Return DialogResult.OK


                Dim msgBox As New Library.CMessageBox(objParameterInfo.MessageBoxTitle)
                ' Declining returns No before any program key is touched, so the caller can undo
                ' the edit.
                If msgBox.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = DialogResult.No Then Return DialogResult.No

                For Each objProgramKey As DataObjectV34.Device.Address.CProgramKey In objProgramKeyCollection
                    With objProgramKey
                        ' Only program keys that are in use or in error are examined. A key is
                        ' deleted only when it is in GroupAbbr send mode and targets this group,
                        ' and its send group differs from the group's new send group.
                        If .IsEntry Or .IsError() Then
                            If .WhatIsMySendGroup() <> objEditGroupAbbr.WhatIsMySendGroup Then
                                If .WhatIsMySendMode = DataObjectV34.Device.Common.CEnumDefine.SendModeType.GroupAbbr Then
                                    ' Both group numbers are converted to Integer, so a stored
                                    ' "03" matches "3". A non-numeric value would throw here,
                                    ' because this method has no Try.
                                    If CType(.SendConfiguration.AddressInfo.GroupAbbrNo, Integer) = CType(objEditGroupAbbr.GroupAbbrNo, Integer) Then
                                        CProgramKey.DeleteProgramKey(objProgramKey)
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
            End With
            ' The list view is refreshed once after the loop, whether or not any key was deleted.
            objParameterInfo.UpdateListViewByDeleteGroupAbbr()

            Return DialogResult.OK
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Delete a Group Abbr
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DataObjectV34.Device.Address.CGroupAbbr, ByVal objProgramKeyCollection As CProgramKeyCollection)
            ' The Select uses the entry's EditFlag. Modified and Registered become Deleted,
            ' Appended becomes Registered, and any other flag is left unchanged.
            With objGroupAbbr
                Select Case .EditFlag
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                        .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                        .EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                End Select
                ' The entry is reset to its defaults no matter which flag it had.
                .SetDefault(False)

                ' Program keys that reference the group number are cleaned up after the reset,
                ' using the GroupAbbrNo value as it is after SetDefault.
                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
            End With
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check abbr is linking in TSI
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function IsLinkToTsi(ByVal objTsiSetting As DataObjectV34.Device.AdminSetting.Permanent.CTsi, _
                                           ByVal objGroupAbbr As DataObjectV34.Device.Address.CGroupAbbr, _
                                           Optional ByVal IsChkAbbr As Boolean = False) As Boolean

            ' blnRet is only ever set to True and is never reset, so once any TSI entry matches,
            ' the result stays True.
            Dim blnRet As Boolean = False
            With objTsiSetting
                Dim i As Integer
                ' An empty TsiList leaves the result False.
                For i = 0 To .TsiList.Count - 1
                    ' Destinations are compared as exact strings, so only the value "GroupAbbr"
                    ' takes this branch.
                    If .TsiList(i).Destination = "GroupAbbr" Then
                        ' The group numbers are compared with String.Equals, so the match is
                        ' textual: "03" does not match "3".
                        If .TsiList(i).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then 'group no
                            blnRet = True
                            Exit For
                        End If
                        ' An entry whose destination is GroupAbbr but targets another group moves
                        ' on at once and is never checked as an abbreviation.
                        Continue For
                    End If

                    ' Members of the group are checked only when the caller passes IsChkAbbr =
                    ' True and the TSI destination is "Abbr".
                    If IsChkAbbr = True AndAlso .TsiList(i).Destination = "Abbr" Then
                        Dim j As Integer
                        'abbr no
                        For j = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            ' Each member number is compared as text through ToString. The Exit
                            ' For below leaves only this inner loop, but the True already set is
                            ' kept.
                            If .TsiList(i).AbbrNo.Equals(objGroupAbbr.AbbrNoList(j).ToString) Then
                                blnRet = True
                                Exit For
                            End If
                        Next
                    End If

                Next
            End With
            Return blnRet
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check abbr is link to fax forwarding setting
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CForwarding, _
                                           ByVal objGroupAbbr As DataObjectV34.Device.Address.CGroupAbbr, _
                                           Optional ByVal IsChkAbbr As Boolean = False) As Boolean

            ' Forwarding counts as a link only when Condition is set and is not "None"; otherwise
            ' the result is False.
            Dim blnRet As Boolean = False
            With objFaxForwarding
                If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("None") Then
                    ' Kind "Group" compares TargetNo with the group number as text.
                    If .Kind.Equals("Group") Then
                        If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            blnRet = True
                        End If
                    ElseIf IsChkAbbr = True AndAlso .Kind.Equals("Abbr") Then
                        Dim i As Integer
                        For i = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TargetNo.Equals(objGroupAbbr.AbbrNoList(i).ToString) Then
                                blnRet = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            End With
            Return blnRet
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Remove Group Abbr in TSI list
        ''' </summary>
        ''' <param name="sTargetNo">Group Abbr No</param>
        ''' <param name="TsiList">Tsi list</param>
        ''' -----------------------------------------------------------------------------
        Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As DataObjectV34.Device.AdminSetting.Permanent.CTsi) As Boolean
            ' Returns True unless an exception is caught, in which case it returns False. Entries
            ' reset before the failure stay reset.
            Dim bRet As Boolean = True
            Dim i As Integer
            Try
                With TsiList
                    For i = 0 To .TsiList.Count - 1
                        ' Both the group number and the "GroupAbbr" destination must match, so TSI
                        ' entries that use the same number for another destination are left alone.
                        If .TsiList(i).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(i).Destination.Equals("GroupAbbr") Then
                            ' The matching entry is reset to destination "None". Its abbreviation,
                            ' box and group numbers are set to "1" and its TsiInfo is cleared.
                            .TsiList(i).Destination = "None"
                            .TsiList(i).AbbrNo = "1"
                            .TsiList(i).BoxNo = "1"
                            .TsiList(i).GroupAbbrNo = "1"
                            .TsiList(i).TsiInfo = ""
                        End If
                    Next
                End With
            Catch ex As Exception
                bRet = False
            End Try
            Return bRet
        End Function
    End Class ''-- end class CGroupAbbr

    ''' <summary>
    ''' Holds one shared lookup from a validation error status to a resource key.
    ''' </summary>
    Public Class CommonBase
        ''' <summary>
        ''' Each listed ERR_STATUS value returns the resource key shown. Any status not listed
        ''' returns String.Empty.
        ''' </summary>
        Protected Shared Function getResource(ByVal enumErrorStatus As Constant.Fixed.ERR_STATUS, ByVal strFormatPatternValue As String) As String
            Select Case enumErrorStatus
                Case Constant.Fixed.ERR_STATUS.EnumValue
                    Return ("ValidateError_Neccesary")
                Case Constant.Fixed.ERR_STATUS.FormatPattern
                    If strFormatPatternValue = "" Then
                        Return ("ValidateError_Neccesary")
                    Else
                        Return ("ValidateError_Neccesary")
                    End If
                Case Constant.Fixed.ERR_STATUS.MaxLength
                    Return ("ValidateError_Neccesary")
                Case Constant.Fixed.ERR_STATUS.MaxValue
                    Return ("ValidateError_Neccesary")
                Case Constant.Fixed.ERR_STATUS.MinLength
                    Return ("ValidateError_Neccesary")
                Case Constant.Fixed.ERR_STATUS.MinValue
                    Return ("ValidateError_Neccesary")
                Case Constant.Fixed.ERR_STATUS.Necessary
                    Return ("ValidateError_Neccesary")
                Case Constant.Fixed.ERR_STATUS.Numeric
                    Return ("ValidateError_Neccesary")
                Case Constant.Fixed.ERR_STATUS.System
                    Return ("ValidateError_Neccesary")
                Case Constant.Fixed.ERR_STATUS.Type
                    Return ("ValidateError_Neccesary")
                Case Else
                    Return String.Empty
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Shared helpers for the prefix/suffix settings form. The SUBITEM constants are the column
    ''' indexes that CreateListColumns uses.
    ''' </summary>
    Public Class CPrefixSuffix
        ''' <summary>validate value on Prefix form</summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>
        ''' Column index for the entry number, after the status column at index 0.
        ''' </summary>
        Public Const SUBITEM_NUMBER As Integer = 1
        ''' <summary>
        ''' Column index for the prefix text.
        ''' </summary>
        Public Const SUBITEM_PREFIX As Integer = 2
        ''' <summary>
        ''' Column index for the suffix text.
        ''' </summary>
        Public Const SUBITEM_SUFFIX As Integer = 3     'add 20100607

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check all validate followed in definition to Prefix form
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Validator(ByVal objScan As DataObjectV34.Device.AdminSetting.Permanent.CScan, ByRef strErrorResource As String) As Boolean
            ' As in CGroupAbbr.Validator, the error key is cleared first. Validater's shared error
            ' state must be read right after Execute returns False.
            strErrorResource = ""
            If Validater.Execute(objScan) = False Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check value has changed
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean
            ' The check is left entirely to the prefix collection's own IsEdited.
            Return objPrefixSettingCollection.IsEdited()
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check has an error in popup form Prefix
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function IsPrefixError(ByVal objPrefixSettingCollection As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean
            ' The check is left entirely to the prefix collection's own IsError.
            Return objPrefixSettingCollection.IsError()
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check value has changed
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function IsSuffixEdited(ByVal objSuffixSettingCollection As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean
            ' The check is left entirely to the suffix collection's own IsEdited.
            Return objSuffixSettingCollection.IsEdited()
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Check has an error in popup form Suffix
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function IsSuffixError(ByVal objSuffixSettingCollection As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean
            ' The check is left entirely to the suffix collection's own IsError.
            Return objSuffixSettingCollection.IsError()
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Create list columns
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            ' Four columns are built: status (65), number (40, centered), prefix (100) and suffix
            ' (100). Each takes its index from the SUBITEM constants.
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(SUBITEM_PREFIX, Library.CResource.GetResource("ListColumn_Prefix", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_SUFFIX, Library.CResource.GetResource("ListColumn_Suffix", "", ""), 100, HorizontalAlignment.Left, True))  'add 20100713
            End With
            Return objListColumnCollection
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Reset list columns
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            ' ListView.Clear drops both columns and items, so rows must be added again after the
            ' columns are rebuilt.
            With lstView
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    ' The columns are added in the collection's order, so the display order
                    ' follows the order used in CreateListColumns.
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
    End Class
End Namespace
