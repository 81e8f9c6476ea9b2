Namespace Utility

    ''' <summary>
    ''' Helpers for group dial entries. The SUBITEM constants are the list view column indexes used
    ''' by CreateListColumns.
    ''' </summary>
    Public Class CGroupAbbr
        ''' --- The constant values for subitem's index.
        ''' The the edit mode.
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' The group number.
        Public Const SUBITEM_NUMBER As Integer = 1
        ''' The group name.
        Public Const SUBITEM_NAME As Integer = 2
        ''' The address.
        Public Const SUBITEM_ADDRESS As Integer = 3
        ''' The use of well.
        Public Const SUBITEM_WELL_USE As Integer = 4
        ''' The search key.
        Public Const SUBITEM_SEARCH_KEY As Integer = 5

        ''' <summary>
        ''' Validate GroupAbbr
        ''' </summary>
        ''' <param name="objGroupAbbr">GroupAbbr object.</param>
        ''' <returns>True if valid, false not.</returns>
        ''' <remarks>ValidateRule
        ''' <list type="Bullet">
        ''' <item>Necessary check</item>
        ''' </list></remarks>
        Public Shared Function Validator(ByVal objGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr, _
                                         ByRef strErrorResource As String) As Boolean
            ' The message is cleared first, so on success the caller never keeps an earlier
            ' message.
            strErrorResource = ""
            If Not Define.Validater.Execute(objGroupAbbr) Then
                strErrorResource = _
                    CValidateError.ToResource(Define.Validater.ErrorStatus, _
                                              Define.Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Counts the group number.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">GroupAbbr's collection.</param>
        ''' <param name="intEntryCount">The entry count.</param>
        ''' <param name="intEmptyCount">The empty count.</param>
        ''' <param name="intErrorCount">The error count.</param>
        Public Shared Sub DataCount(ByVal objGroupAbbrCollection As DataObjectV62.Device.Address.CGroupAbbrCollection, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0
            For Each objGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr In objGroupAbbrCollection
                ' Only Appended, Registered and Modified count as entries. Every other flag,
                ' including the delete and error flags, counts as empty. The error count stays 0.
                ' For example, 100 slots with 30 entries give 70 empty.
                Select Case objGroupAbbr.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        intEntryCount += 1
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                        intEntryCount += 1
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        intEntryCount += 1
                End Select
            Next
            intEmptyCount = CType(objGroupAbbrCollection.Count - intEntryCount, Integer)
        End Sub

        ''' <summary>
        ''' It returns true if the data needs to save.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">GroupAbbr's collection.</param>
        ''' <returns>True if edited, false not.</returns>
        Public Shared Function IsEdited(ByVal objGroupAbbrCollection As DataObjectV62.Device.Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsEdited
        End Function

        ''' <summary>
        ''' It returns true if the data has error.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">GroupAbbr's collection.</param>
        ''' <returns>True if the data has error, false not.</returns>
        Public Shared Function IsError(ByVal objGroupAbbrCollection As DataObjectV62.Device.Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsError
        End Function

        ''' <summary>
        ''' The abbreviation No. is removed.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">GroupAbbr's collection.</param>
        ''' <param name="deleteAbbrNoList">The abbreviation No that will be removed.</param>
        ''' <param name="objProgramKeyCollection">ProgramKey's collection.</param>
        ''' <param name="TsiList">Tsi that will be removed.</param>
        ''' <remarks>If the group has nothing of the abbreviation No, a program is deleted.</remarks>
        Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As DataObjectV62.Device.Address.CGroupAbbrCollection, _
                                         ByVal deleteAbbrNoList As ArrayList, _
                                         ByVal objProgramKeyCollection As DataObjectV62.Device.Address.CProgramKeyCollection, _
                                         ByVal TsiList As DataObjectV62.Device.AdminSetting.Permanent.CTsi)
            ' Any exception ends the loop silently. Groups handled before it keep their changes
            ' and later groups are left unchanged.
            Try
                Dim itemCount As Integer
                Dim bRemove As Boolean
                For Each objGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr In objGroupAbbrCollection
                    bRemove = False
                    If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso _
                        objGroupAbbr.AbbrNoList.Count > 0 Then
                        ' The count is taken before removal, and a changed count is the only sign
                        ' that this group held a deleted number. Groups that held none keep their
                        ' flag untouched.
                        itemCount = objGroupAbbr.AbbrNoList.Count
                        For Each strAbbrNo As String In deleteAbbrNoList
                            ' ArrayList.Remove drops only the first match. If the group lists the
                            ' same number twice, one copy stays and the group is kept with a
                            ' TruePositive flag.
                            If objGroupAbbr.AbbrNoList.Contains(strAbbrNo) Then
                                objGroupAbbr.AbbrNoList.Remove(strAbbrNo)
                            End If
                        Next
                        If objGroupAbbr.AbbrNoList.Count <> itemCount Then
                            bRemove = True
                        End If
                    End If
                    If bRemove Then
                        With objGroupAbbr
                            ' A group that still has numbers is kept and marked Modified so it
                            ' is saved again. Only a group left empty is reset and removed.
                            If .AbbrNoList.Count > 0 Then
                                .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                            Else
                                ' The flag is read before SetDefault(False) so the choice below
                                ' depends on the state the group had before it was emptied. A
                                ' group flagged Appended becomes NotRegistered and keeps its TSI
                                ' links; every other flag becomes Deleted and has its
                                ' direct TSI group links cleared.
                                Dim editFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                                .SetDefault(False)
                                Select Case editFlag
                                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                                        .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                    Case Else
                                        .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                                        'Tsi
                                        If IsLinkToTsi(TsiList, objGroupAbbr, False) Then
                                            'Delete TSI link
                                            RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo, TsiList)
                                        End If
                                End Select
                                ' Program keys that use this group are removed whether the group
                                ' ends up Delete or DeleteOnDevice.
                                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                            End If
                        End With
                    End If
                Next
            Catch ex As Exception
                'System error.
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Checks the abbreviation No was linked to the group.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">GroupAbbr's collection.</param>
        ''' <param name="strAbbrNo">The abbreviation No.</param>
        ''' <returns>True if linked, false not.</returns>
        Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As DataObjectV62.Device.Address.CGroupAbbrCollection, _
                                                   ByVal strAbbrNo As String) As Boolean
            Dim bFound As Boolean = False
            Try
                ' A non-numeric number returns False without scanning. Exit Try leaves both loops
                ' at the first match.
                If IsNumeric(strAbbrNo) Then
                    For Each objGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr In objGroupAbbrCollection
                        Dim index As Integer
                        If objGroupAbbr.AbbrNoList IsNot Nothing AndAlso _
                            objGroupAbbr.AbbrNoList.Count > 0 Then
                            For index = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                ' Numbers are compared as integers, so "07" and "7" match. A list
                                ' item that cannot be converted throws, and the method returns
                                ' False.
                                If CType(objGroupAbbr.AbbrNoList(index), Integer) = CType(strAbbrNo, Integer) Then
                                    bFound = True
                                    Exit Try
                                End If
                            Next
                        End If
                    Next
                End If
            Catch ex As Exception
                'System error.
            Finally
            End Try
            Return bFound
        End Function

        ''' <summary>
        ''' Create listview's columns.
        ''' </summary>
        ''' <returns>The columns.</returns>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            ' Columns are added in the order of the SUBITEM constants, and each index is passed
            ' with its column.
            Dim objColumn As New MainControl.CListView.CListColumnCollection
            With objColumn
                .Add(New MainControl.CListView.CListColumn( _
                       SUBITEM_EDIT_MODE, _
                       Library.CResource.GetResource("ListColumn_Status", "", ""), _
                       CInt(65), HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn( _
                       SUBITEM_NUMBER, _
                       Library.CResource.GetResource("ListColumn_No", "", ""), _
                       CInt(40), HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn( _
                       SUBITEM_NAME, _
                       Library.CResource.GetResource("ListColumn_GroupName", "", ""), _
                       CInt(150), HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn( _
                       SUBITEM_ADDRESS, _
                       Library.CResource.GetResource("ListColumn_Address", "", ""), _
                       CInt(-2), HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn( _
                       SUBITEM_WELL_USE, _
                       Library.CResource.GetResource("ListColumn_WellUse", "", ""), _
                       CInt(55), HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn( _
                       SUBITEM_SEARCH_KEY, _
                       Library.CResource.GetResource("ListColumn_SearchKey", "", ""), _
                       CInt(55), HorizontalAlignment.Left, True))
            End With
            Return objColumn
        End Function

        ''' <summary>
        ''' Reset listview's columns.(clear, set title name because the Japanese text transfer to English.
        ''' </summary>
        ''' <param name="objListColumnCollection">LIstBox's columns.</param>
        ''' <param name="lstView">The listview component that needs columns.</param>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                           ByVal lstView As System.Windows.Forms.ListView)
            ' ListView.Clear removes the items as well as the columns, so items must be added
            ' again after this.
            lstView.Clear()
            For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                objColumn.AddColumn(lstView.Columns)
            Next
        End Sub

        ''' <summary>
        ''' When the group number was changed, domanda that to want to link a changed group number does program change.
        ''' </summary>
        ''' <param name="objOriginalGroupAbbr">The original data.</param>
        ''' <param name="objEditGroupAbbr">The editing data.</param>
        ''' <param name="objProgramKeyCollection">The program key's collection.</param>
        ''' <param name="objParameterInfo">The setting information.</param>
        ''' <returns>The result. (Yes, No, Cancel)</returns>
        Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr, _
                                                   ByVal objEditGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr, _
                                                   ByVal objProgramKeyCollection As DataObjectV62.Device.Address.CProgramKeyCollection, _
                                                   ByVal objParameterInfo As GUI.CParameterInfo) As DialogResult
            ' A group already marked Deleted needs no prompt, because its programs are removed on
            ' deletion.
            If DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted = objEditGroupAbbr.EditFlag Then
                Return DialogResult.OK
            End If
            ' If the send group is unchanged, no program is affected.
            If objEditGroupAbbr.WhatIsMySendGroup() = objOriginalGroupAbbr.WhatIsMySendGroup() Then
                Return DialogResult.OK
            End If
            Dim objMessageBox As PelmeDor.Library.CMessageBox = New PelmeDor.Library.CMessageBox( _
                                                    objParameterInfo.MessageBoxTitle)
            ' Only No stops the change. Any other answer goes on to delete programs.
            If objMessageBox.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = DialogResult.No Then
                Return DialogResult.No
            End If
            For Each objProgramKey As DataObjectV62.Device.Address.CProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' Only programs that are entries or have errors are checked. Programs already
                    ' in the group's new send group are kept.
                    If (.IsEntry Or .IsError) Then
                        If .WhatIsMySendGroup() <> objEditGroupAbbr.WhatIsMySendGroup() Then
                            ' Group numbers are compared as integers, so "07" and "7" match.
                            If (.WhatIsMySendMode() = DataObjectV62.Device.Common.CEnumDefine.SendModeType.GroupAbbr) AndAlso _
                               (CType(.SendConfiguration.AddressInfo.GroupAbbrNo, Integer) = CType(objEditGroupAbbr.GroupAbbrNo, Integer)) Then
                                CProgramKey.DeleteProgramKey(objProgramKey)
                            End If
                        End If
                    End If
                End With
            Next
            ' The list is refreshed only after programs have been deleted.
            objParameterInfo.UpdateListViewByDeleteGroupAbbr()
            Return DialogResult.OK
        End Function

        ''' <summary>
        ''' Marks a group for deletion, resets its data and removes program keys that use it.
        ''' </summary>
        Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr, _
                                             ByVal objProgramKeyCollection As DataObjectV62.Device.Address.CProgramKeyCollection)
            With objGroupAbbr
                ' Modified and Registered become Deleted. Appended, OnError and
                ' OnErrorDuplicate become NotRegistered. Any other flag is left as it is before the
                ' reset.
                Select Case .EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                        .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError, _
                         DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        .EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                .SetDefault(False)
                ' Program keys are removed whatever the flag was.
                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
            End With
        End Sub

        ''' <summary>
        ''' Checks the GroupAbbr was linked to the Tsi settings.
        ''' </summary>
        ''' <param name="objTsiSetting">Tsi Parameter info</param>
        ''' <param name="objGroupAbbr">GroupAbbr parameter info</param>
        ''' <returns>True if linked, false not.</returns>
        Public Shared Function IsLinkToTsi(ByVal objTsiSetting As DataObjectV62.Device.AdminSetting.Permanent.CTsi, ByVal objGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
            Dim bFound As Boolean = False
            ' TsiConfiguration2 is searched only when the first list has no link.
            With objTsiSetting
                'Check TSI link abbr No => delete
                For index1 As Integer = 0 To .TsiList.Count - 1
                    ' Matches use string equality, unlike the integer comparison in
                    ' IsFoundLinkAbbrData.
                    If .TsiList(index1).Destination = "GroupAbbr" Then
                        If Not .TsiList(index1).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            Continue For
                        End If
                        bFound = True
                        Exit For
                    ElseIf IsChkAbbr AndAlso .TsiList(index1).Destination = "Abbr" Then
                        For index2 As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TsiList(index1).AbbrNo.Equals(objGroupAbbr.AbbrNoList(index2).ToString) Then
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If
                Next index1
                If Not bFound Then
                    With .TsiConfiguration2
                        For index1 As Integer = 0 To .TsiList.Count - 1
                            If .TsiList(index1).Destination = "GroupAbbr" Then
                                If Not .TsiList(index1).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                                    Continue For
                                End If
                                bFound = True
                                Exit For
                            ElseIf IsChkAbbr AndAlso .TsiList(index1).Destination = "Abbr" Then
                                For index2 As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                                    If .TsiList(index1).AbbrNo.Equals(objGroupAbbr.AbbrNoList(index2).ToString) Then
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                            End If
                        Next index1
                    End With
                End If
            End With
            Return bFound
        End Function

        ''' <summary>
        ''' Checks the GroupAbbr was linked to the Fax Forwarding settings.
        ''' </summary>
        ''' <param name="objFaxForwarding">CForwarding parameter info</param>
        ''' <param name="objGroupAbbr">GroupAbbr parameter info</param>
        ''' <returns>True if linked, false not.</returns>
        Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CForwarding, ByVal objGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
            Dim bFound As Boolean = False
            With objFaxForwarding
                'Check Fax link abbr No => delete
                If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("None") Then
                    If .Kind.Equals("Group") Then
                        If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            bFound = True
                        End If
                    ElseIf IsChkAbbr AndAlso .Kind.Equals("Abbr") Then
                        For index As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TargetNo.Equals(objGroupAbbr.AbbrNoList.Item(index).ToString) Then
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            End With
            Return bFound
        End Function

        ''' <summary>
        ''' Clear TSI group abb link data from TSI list
        ''' </summary>
        ''' <param name="sTargetNo">Target No</param>
        ''' <param name="TsiList">TSI list</param>
        ''' <returns>Result status of this fuction.</returns>
        Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As DataObjectV62.Device.AdminSetting.Permanent.CTsi) As Boolean
            Dim bCheck As Boolean = True
            Dim i As Integer
            Try
                With TsiList
                    For i = 0 To .TsiList.Count - 1
                        ' The match uses plain string equality on GroupAbbrNo, so "01" does not
                        ' match "1". Both the first list and TsiConfiguration2 are cleared.
                        If .TsiList(i).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(i).Destination.Equals("GroupAbbr") Then
                            ' An unlinked entry is reset to destination "None" with every number
                            ' set to "1" and the TSI info emptied.
                            .TsiList(i).Destination = "None"
                            .TsiList(i).AbbrNo = "1"
                            .TsiList(i).BoxNo = "1"
                            .TsiList(i).GroupAbbrNo = "1"
                            .TsiList(i).TsiInfo = ""
                        End If
                    Next i
                    With .TsiConfiguration2
                        For i = 0 To .TsiList.Count - 1
                            If .TsiList(i).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(i).Destination.Equals("GroupAbbr") Then
                                .TsiList(i).Destination = "None"
                                .TsiList(i).AbbrNo = "1"
                                .TsiList(i).BoxNo = "1"
                                .TsiList(i).GroupAbbrNo = "1"
                                .TsiList(i).TsiInfo = ""
                            End If
                        Next i
                    End With
                End With
            Catch ex As Exception
                ' Entries reset before the exception keep their reset values.
                bCheck = False
            End Try
            Return bCheck
        End Function

        ''' <summary>
        ''' Returns the first group whose number equals nGropNo as an integer, or Nothing if none
        ''' does. A non-numeric GroupAbbrNo throws.
        ''' </summary>
        Public Shared Function GetGroupAbbrFromNo(ByVal objGroupAbbrCollection As DataObjectV62.Device.Address.CGroupAbbrCollection, ByVal nGropNo As Integer) As DataObjectV62.Device.Address.CGroupAbbr
            For Each objGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr In objGroupAbbrCollection
                If CType(objGroupAbbr.GroupAbbrNo, Integer) = nGropNo Then
                    Return objGroupAbbr
                End If
            Next
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Shared helpers for derived classes.
    ''' </summary>
    Public Class CommonBase

        ''' <summary>
        ''' Every listed status maps to "ValidateError_Neccesary". A status not listed returns "".
        ''' </summary>
        Protected Shared Function getResource(ByVal enumErrorStatus As PelmeDor.Define.Constant.Fixed.ERR_STATUS, _
                                              ByVal strFormatPatternValue As String) As String
            Select Case enumErrorStatus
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

End Namespace
