' Shared helpers for an address-book editor: checking group-abbreviation and scan records,
' counting and testing collections for edits or errors, building list-view columns, and the
' follow-up work when abbreviation numbers or whole groups are removed. Group records carry an
' EditFlag that these helpers move between Appended, Modified, Registered, Deleted and
' NotRegistered. Removing members or groups also unlinks the group from program keys through
' Utility.CProgramKey, and one path also unlinks it from TSI entries. Each SUBITEM constant is a
' column index that CreateListColumns adds in the same order, and ResetListColumns rebuilds a
' ListView from that collection.
Namespace Utility

    ''' <summary>
    ''' Holds one protected shared mapping from a validation status to a resource key, so only
    ''' derived classes can call it.
    ''' </summary>
    Public Class CommonBase

        ''' <summary>
        ''' validate error to resource
        ''' </summary>
        Protected Shared Function getResource(ByVal enumErrorStatus As Define.Constant.Fixed.ERR_STATUS, ByVal strFormatPatternValue As String) As String
            'validate for system
            Select Case enumErrorStatus
                ' Each listed status returns the same key, "ValidateError_Neccesary", and for
                ' FormatPattern both branches on strFormatPatternValue return it too. Only a
                ' status outside these cases reaches Case Else and yields an empty string.
                Case Define.Constant.Fixed.ERR_STATUS.EnumValue
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.FormatPattern
                    If strFormatPatternValue = "" Then
                        Return "ValidateError_Neccesary"
                    Else
                        Return "ValidateError_Neccesary"
                    End If
                Case Define.Constant.Fixed.ERR_STATUS.MaxLength
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.MaxValue
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.MinLength
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.MinValue
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.Necessary
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.Numeric
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.System
                    Return "ValidateError_Neccesary"
                Case Define.Constant.Fixed.ERR_STATUS.Type
                    Return "ValidateError_Neccesary"
                Case Else
                    Return ""
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Stateless helpers for group-abbreviation records and their collection. Every member is
    ''' Shared and works only on the objects passed in.
    ''' </summary>
    Public Class CGroupAbbr

#Region "Constants"

        ''' <summary>
        ''' Sub-item indexes for the group list view. CreateListColumns adds the columns in this
        ''' order, so each index is also the column's position after ResetListColumns.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_ADDRESS As Integer = 3

#End Region

#Region "Validate"

        ''' <summary>
        ''' Returns True when Define.Validater accepts the group; otherwise it returns False and
        ''' puts a resource key in strErrorResource.
        ''' </summary>
        Public Shared Function Validator(ByVal objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr, ByRef strErrorResource As String) As Boolean

            ' Cleared first so that a True result always leaves the caller with an empty key.
            strErrorResource = ""
            If Define.Validater.Execute(objGroupAbbr) = False Then
                ' ErrorStatus and ErrorFormatPatternValue are read from Define.Validater straight
                ' after the failing Execute, so they describe this group's failure and are turned
                ' into a key by CValidateError.ToResource.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Splits the collection into entries and empty slots by EditFlag and returns the counts
        ''' through the ByRef arguments.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objGroupAbbrCollection As DataObjectV401.Device.Address.CGroupAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)

            intEntryCount = 0
            intEmptyCount = 0
            ' intErrorCount is set to zero here and this method does not change it again.
            intErrorCount = 0

            For Each objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr In objGroupAbbrCollection
                Select Case objGroupAbbr.EditFlag
                    ' Only these three flags count as entries; Deleted, NotRegistered and every other
                    ' flag count as empty.
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified,
                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered,
                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                        'if EditFlag = Modified or Registered or Appended is entry data, add to intEntryCount
                        intEntryCount += 1
                    Case Else
                        'do nothing
                End Select
            Next

            ' Empty is whatever is not an entry. For example, ten groups with three Modified, two
            ' Registered and one Deleted give intEntryCount 5 and intEmptyCount 10 - 5 = 5.
            intEmptyCount = objGroupAbbrCollection.Count - intEntryCount

        End Sub

#End Region

#Region "Function"

        ''' <summary>
        ''' Check edited flag in collection
        ''' </summary>
        ''' <returns>True if any edited in any GroupAbbr</returns>
        ''' <remarks>This function call when user want to save data, only save if data has edited</remarks>
        Public Shared Function IsEdited(ByVal objGroupAbbrCollection As DataObjectV401.Device.Address.CGroupAbbrCollection) As Boolean

            Return objGroupAbbrCollection.IsEdited()

        End Function

        ''' <summary>
        ''' Delegates to the collection's own IsError, so the rule for what counts as an error lives
        ''' there.
        ''' </summary>
        Public Shared Function IsError(ByVal objGroupAbbrCollection As DataObjectV401.Device.Address.CGroupAbbrCollection) As Boolean

            Return objGroupAbbrCollection.IsError()

        End Function

        ''' <summary>
        ''' Removes each number in deleteAbbrNoList from every group's member list. Groups that lose
        ''' members are then re-flagged, and groups left empty are reset and unlinked from program
        ''' keys and, unless Appended, from TSI entries.
        ''' </summary>
        Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As DataObjectV401.Device.Address.CGroupAbbrCollection, ByVal deleteAbbrNoList As ArrayList, ByVal objProgramKeyCollection As DataObjectV401.Device.Address.CProgramKeyCollection, ByVal TsiList As DataObjectV401.Device.AdminSetting.Permanent.CTsi)

            ' Any exception is swallowed, so groups handled before the failure keep their changes
            ' and later groups are left untouched.
            Try
                Dim blnEdited As Boolean
                Dim intCount As Integer

                For Each objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr In objGroupAbbrCollection
                    blnEdited = False

                    ' A group with no member list or an empty one cannot lose members and is
                    ' skipped.
                    If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                        intCount = objGroupAbbr.AbbrNoList.Count

                        ' Contains and Remove compare list items with the given values by Equals,
                        ' and Remove takes only the first match of each number.
                        For Each abbrNo As String In deleteAbbrNoList
                            If objGroupAbbr.AbbrNoList.Contains(abbrNo) Then
                                objGroupAbbr.AbbrNoList.Remove(abbrNo)
                            End If
                        Next

                        ' A change is detected by comparing counts before and after the removals,
                        ' so a group is treated as edited only if at least one number was really
                        ' removed.
                        If objGroupAbbr.AbbrNoList.Count <> intCount Then
                            blnEdited = True
                        End If
                    End If

                    If blnEdited Then
                        With objGroupAbbr
                            ' A group that still has members is marked Modified, and an Appended
                            ' one stays Appended. A group left with no members is reset to defaults
                            ' and marked deleted: an Appended group becomes NotRegistered, and any
                            ' other becomes Deleted.
                            If .AbbrNoList.Count > 0 Then
                                If .EditFlag <> DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended Then
                                    .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                End If
                            Else
                                ' The flag is saved before SetDefault so the choice below depends
                                ' on the state the group had before it was reset.
                                Dim tmpEdited As DataObjectV401.Device.Common.CEnumDefine.EEditFlag = .EditFlag

                                'set default
                                .SetDefault(False)

                                Select Case tmpEdited
                                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                                        .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                    Case Else
                                        .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted

                                        ' The check passes False, so only TSI entries whose
                                        ' destination is the group itself are found. TSI entries
                                        ' that point at the group's member abbreviations are not
                                        ' touched here.
                                        If (Utility.CGroupAbbr.IsLinkToTsi(TsiList, objGroupAbbr, False)) Then
                                            Utility.CGroupAbbr.RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo, TsiList)

                                        End If
                                End Select

                                'remove groupAbbr from ProgramKey
                                Utility.CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                            End If
                        End With
                    End If
                Next

            Catch ex As Exception
                'nothing to do

            Finally
                'nothing to dispose
            End Try

        End Sub

        ''' <summary>
        ''' Returns True when any group lists the number strAbbrNo as a member. The comparison is
        ''' numeric, so the text form of the numbers does not matter.
        ''' </summary>
        Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As DataObjectV401.Device.Address.CGroupAbbrCollection, ByVal strAbbrNo As String) As Boolean

            Dim isFounded As Boolean = False

            Try
                ' A non-numeric strAbbrNo returns False without searching.
                If IsNumeric(strAbbrNo) Then

                    For Each objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr In objGroupAbbrCollection
                        If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then

                            For intIdx As Integer = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                ' Both sides go through CInt, so "005" matches a stored 5. A
                                ' stored entry that CInt cannot convert throws, the exception is
                                ' caught below, and the search ends returning False.
                                If CInt(objGroupAbbr.AbbrNoList(intIdx)) = CInt(strAbbrNo) Then
                                    isFounded = True
                                    ' Exit Try leaves both loops at once, and the Finally block
                                    ' still runs before the result is returned.
                                    Exit Try
                                End If
                            Next
                        End If
                    Next
                End If

            Catch ex As Exception
                'nothing to do

            Finally
                'nothing to dispose
            End Try

            Return isFounded

        End Function

#End Region

#Region "ListView utilities"

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' Create ListColumnCollection for display in ListView
        ''' </summary>
        ''' <returns>List of ListColumn</returns>
        ''' <remarks>This function will call when initialize setting</remarks>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            ' Columns are added in SUBITEM order with headers from resource keys. The order
            ' matters because the constants double as sub-item indexes.
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(CGroupAbbr.SUBITEM_EDIT_MODE, _
                                                           Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                                           65, _
                                                           System.Windows.Forms.HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CGroupAbbr.SUBITEM_NUMBER, _
                                                           Library.CResource.GetResource("ListColumn_No", "", ""), _
                                                           40, _
                                                           System.Windows.Forms.HorizontalAlignment.Center, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CGroupAbbr.SUBITEM_NAME, _
                                                           Library.CResource.GetResource("ListColumn_GroupName", "", ""), _
                                                           150, _
                                                           System.Windows.Forms.HorizontalAlignment.Left, _
                                                           True))
                ' Address is the only column given -2 instead of a positive fixed width.
                .Add(New MainControl.CListView.CListColumn(CGroupAbbr.SUBITEM_ADDRESS, _
                                                           Library.CResource.GetResource("ListColumn_Address", "", ""), _
                                                           -2, _
                                                           System.Windows.Forms.HorizontalAlignment.Left, _
                                                           True))
            End With

            Return objListColumnCollection
        End Function

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' clear and create listview's columns according to this classes
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
            With lstView
                ' ListView.Clear removes all items as well as all columns, so the view must be
                ' refilled after this call.
                .Clear()
                For Each column As MainControl.CListView.CListColumn In objListColumnCollection
                    column.AddColumn(.Columns)
                Next
            End With
        End Sub

#End Region

#Region "LinkAddressBook"

        ''' <summary>
        ''' Used when a group's edit is confirmed. If its send group changed, the user is asked, and
        ''' on Yes every FAX program key that still points at this group but now has a different
        ''' send group is deleted, then the list view is refreshed.
        ''' </summary>
        Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr,
                                                   ByVal objEditGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr,
                                                   ByVal objProgramKeyCollection As DataObjectV401.Device.Address.CProgramKeyCollection,
                                                   ByVal objParameterInfo As GUI.CParameterInfo) As System.Windows.Forms.DialogResult

            'if item has been delete, no popup message when item is set to SendGroup
            If (objEditGroupAbbr.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered) Then
                ' A group being dropped (NotRegistered) needs no prompt and no program-key
                ' changes.
                Return DialogResult.OK
            End If

            ' An unchanged send group cannot conflict with program keys, so no prompt is shown.
            If (objEditGroupAbbr.WhatIsMySendGroup() = objOriginalGroupAbbr.WhatIsMySendGroup()) Then
                Return DialogResult.OK
            End If

            Dim msgBoxLib As New Library.CMessageBox(objParameterInfo.MessageBoxTitle)

            ' On No nothing has been changed yet and the No result goes back to the caller.
            If (msgBoxLib.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = System.Windows.Forms.DialogResult.No) Then
                Return System.Windows.Forms.DialogResult.No
            End If

            For Each objProgramKey As DataObjectV401.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' Only program keys that are entries or in error are looked at. Or evaluates
                    ' both properties every time.
                    If (.IsEntry) Or (.IsError) Then
                        If (.WhatIsMySendGroup() <> objEditGroupAbbr.WhatIsMySendGroup()) AndAlso _
                            (.WhatIsMySendMode = DataObjectV401.Device.Common.CEnumDefine.SendModeType.FAX) Then
                            ' Group numbers are compared as integers, so "03" and "3" refer to the
                            ' same group. A non-numeric number on either side throws, and it is
                            ' not caught here.
                            If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(objEditGroupAbbr.GroupAbbrNo) Then
                                Utility.CProgramKey.DeleteProgramKey(objProgramKey)
                            End If
                        End If
                    End If
                End With
            Next

            ' Runs after the loop, so the list view is refreshed once for all deleted program
            ' keys.
            objParameterInfo.UpdateListViewByDeleteGroupAbbr()

            Return System.Windows.Forms.DialogResult.OK

        End Function

        Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr, ByVal objProgramKeyCollection As DataObjectV401.Device.Address.CProgramKeyCollection)

            ' Unlike the empty-group path in RemoveAbbrData, this does not check or change TSI
            ' entries. The caller must handle those links itself.
            With objGroupAbbr
                ' Modified and Registered become Deleted, while Appended, OnError and OnErrorDuplicate become
                ' NotRegistered. Any other flag is left as it is, but the data is still reset and
                ' unlinked from program keys.
                Select Case .EditFlag
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified,
                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered

                        .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError,
                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select

                'reset: in case Deleted, default data will be set
                .SetDefault(False)

                'remove groupAbbr from ProgramKey
                Utility.CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
            End With

        End Sub

        ''' <summary>
        ''' Scans all TSI entries and returns True at the first one that points at this group. When
        ''' IsChkAbbr is True, an entry that points at any member abbreviation also counts.
        ''' </summary>
        Public Shared Function IsLinkToTsi(ByVal objTsiSetting As DataObjectV401.Device.AdminSetting.Permanent.CTsi,
                                       ByVal objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr,
                                       Optional ByVal IsChkAbbr As Boolean = False) As Boolean

            Dim bLinkToTsi As Boolean = False

            With objTsiSetting
                For i As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(i).Destination = "GroupAbbr" Then
                        ' GroupAbbrNo values are compared as exact text, so "01" and "1" do not
                        ' match here.
                        If Not .TsiList(i).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            Continue For
                        Else
                            bLinkToTsi = True
                            Exit For
                        End If
                    ElseIf IsChkAbbr Then
                        If .TsiList(i).Destination = "Abbr" Then
                            For j As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                                If .TsiList(i).AbbrNo.Equals(objGroupAbbr.AbbrNoList(j).ToString) Then
                                    bLinkToTsi = True
                                    ' This Exit For leaves only the member loop, so the outer scan
                                    ' goes on, but the flag is never set back to False.
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next
            End With

            Return bLinkToTsi
        End Function

        ''' <summary>
        ''' Checks a single forwarding setting rather than a list. It only matches when forwarding
        ''' is active and its target is this group, or, with IsChkAbbr, one of the group's member
        ''' abbreviations.
        ''' </summary>
        Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CForwarding,
                                       ByVal objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr,
                                       Optional ByVal IsChkAbbr As Boolean = False) As Boolean

            Dim bLinkToFaxForwarding As Boolean = False

            With objFaxForwarding
                ' A Nothing condition or "None" means forwarding is off, so there is no link
                ' whatever the kind or target.
                If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("None") Then
                    If .Kind.Equals("Group") Then
                        If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            bLinkToFaxForwarding = True
                        End If
                    ElseIf IsChkAbbr AndAlso .Kind.Equals("Abbr") Then
                        For i As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TargetNo.Equals(objGroupAbbr.AbbrNoList(i).ToString) Then
                                bLinkToFaxForwarding = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            End With

            Return bLinkToFaxForwarding

        End Function

        ''' <summary>
        ''' Resets every TSI entry whose destination is this group, not just the first one. It
        ''' returns False only if an exception interrupts the loop, and entries reset before the
        ''' failure stay reset.
        ''' </summary>
        Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As DataObjectV401.Device.AdminSetting.Permanent.CTsi) As Boolean

            Dim bReturn As Boolean = True

            Try
                With TsiList
                    For i As Integer = 0 To .TsiList.Count - 1
                        ' The number test comes first. An entry with a Nothing GroupAbbrNo throws
                        ' on Equals and ends the loop through the Catch.
                        If .TsiList(i).GroupAbbrNo.Equals(sTargetNo) AndAlso
                            .TsiList(i).Destination.Equals("GroupAbbr") Then
                            ' A cleared entry gets destination "None", the number "1" for its
                            ' abbreviation, box and group fields, and an empty TsiInfo.
                            .TsiList(i).Destination = "None"
                            .TsiList(i).AbbrNo = "1"
                            .TsiList(i).BoxNo = "1"
                            .TsiList(i).GroupAbbrNo = "1"
                            .TsiList(i).TsiInfo = ""
                        End If
                    Next

                End With

            Catch ex As Exception
                bReturn = False
            End Try

            Return bReturn

        End Function

#End Region

#Region "GetGroupAbbr"

        ''' <summary>
        ''' Returns the first group whose number equals nGropNo, or Nothing when none matches. Each
        ''' group number goes through CInt, so a non-numeric one throws an uncaught exception.
        ''' </summary>
        Public Shared Function GetGroupAbbrFromNo(ByVal objGroupAbbrCollection As DataObjectV401.Device.Address.CGroupAbbrCollection,
                                                  ByVal nGropNo As Integer) As DataObjectV401.Device.Address.CGroupAbbr

            For Each groupAbbr As DataObjectV401.Device.Address.CGroupAbbr In objGroupAbbrCollection
                If CInt(groupAbbr.GroupAbbrNo) = nGropNo Then
                    Return groupAbbr
                End If
            Next

            Return Nothing

        End Function

#End Region

    End Class

    ''' <summary>
    ''' Stateless helpers for the prefix/suffix screen. Validation runs on a scan setting, and the
    ''' prefix and suffix collections are checked separately.
    ''' </summary>
    Public Class CPrefixSuffix

#Region "Constants"

        ''' <summary>
        ''' Sub-item indexes for the prefix/suffix list view, in the same order that
        ''' CreateListColumns adds the columns.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_PREFIX As Integer = 2
        Public Const SUBITEM_SUFFIX As Integer = 3
#End Region

#Region "Validate"

        ''' <summary>
        ''' Same pattern as CGroupAbbr.Validator but for a scan setting. strErrorResource is cleared
        ''' first and is filled only when Define.Validater rejects the object.
        ''' </summary>
        Public Shared Function Validator(ByVal objScan As DataObjectV401.Device.AdminSetting.Permanent.CScan, ByRef strErrorResource As String) As Boolean

            strErrorResource = ""
            If Define.Validater.Execute(objScan) = False Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True

        End Function

#End Region

#Region "Function"

        ''' <summary>
        ''' Check edited flag in collection
        ''' </summary>
        ''' <returns>True if any edited in any PrefixSetting</returns>
        ''' <remarks>This function call when user want to save data, only save if data has edited</remarks>
        Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean

            ' The collection decides what counts as edited; this wrapper adds no logic.
            Return objPrefixSettingCollection.IsEdited()

        End Function

        Public Shared Function IsPrefixError(ByVal objPrefixSettingCollection As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean

            Return objPrefixSettingCollection.IsError()

        End Function

        ''' <summary>
        ''' Check edited flag in collection
        ''' </summary>
        ''' <returns>True if any edited in any SuffixSetting</returns>
        ''' <remarks>This function call when user want to save data, only save if data has edited</remarks>
        Public Shared Function IsSuffixEdited(ByVal objSuffixSettingCollection As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean

            Return objSuffixSettingCollection.IsEdited()

        End Function

        Public Shared Function IsSuffixError(ByVal objSuffixSettingCollection As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean

            Return objSuffixSettingCollection.IsError()

        End Function

        ''' <summary>
        ''' Builds four columns in SUBITEM order. Prefix and Suffix get equal fixed widths, and the
        ''' Status and No columns match the group view.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(CPrefixSuffix.SUBITEM_EDIT_MODE, _
                                                           Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                                           65, _
                                                           System.Windows.Forms.HorizontalAlignment.Left, _
                                                            True))
                .Add(New MainControl.CListView.CListColumn(CPrefixSuffix.SUBITEM_NUMBER, _
                                                           Library.CResource.GetResource("ListColumn_No", "", ""), _
                                                           40, _
                                                           System.Windows.Forms.HorizontalAlignment.Center, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CPrefixSuffix.SUBITEM_PREFIX, _
                                                           Library.CResource.GetResource("ListColumn_Prefix", "", ""), _
                                                           100, _
                                                           System.Windows.Forms.HorizontalAlignment.Left, _
                                                           True))
                .Add(New MainControl.CListView.CListColumn(CPrefixSuffix.SUBITEM_SUFFIX, _
                                                           Library.CResource.GetResource("ListColumn_Suffix", "", ""), _
                                                           100, _
                                                           System.Windows.Forms.HorizontalAlignment.Left, _
                                                           True))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' clear and create listview's columns according to this classes
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
            With lstView
                ' Clear removes items and columns alike, then the columns are re-added in
                ' collection order, so callers must reload the rows afterwards.
                .Clear()
                For Each column As MainControl.CListView.CListColumn In objListColumnCollection
                    column.AddColumn(.Columns)
                Next
            End With
        End Sub

#End Region

    End Class

End Namespace
