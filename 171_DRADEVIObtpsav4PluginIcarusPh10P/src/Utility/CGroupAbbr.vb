'================================================================================
' Imports
'================================================================================
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports CEnumDefineCommon = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine

#Region "CGroupAbbr"

Namespace Utility

    ''' <summary>
    ''' CGroupAbbr class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

#Region "  Declarations  "

        ''sub item index of ListView
        Public Const SUBITEM_EDIT_MODE As Integer = 0               ''edit mode
        Public Const SUBITEM_NUMBER As Integer = 1                  ''number
        Public Const SUBITEM_NAME As Integer = 2                    ''name
        Public Const SUBITEM_ADDRESS As Integer = 3                 ''address
        Public Const SUBITEM_WELL_USE As Integer = 4               ''well use
        Public Const SUBITEM_SEARCH_KEY As Integer = 5              ''search key

#Region " Validate "
        Public Shared Function Validator(ByVal objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr, ByRef strErrorResource As String) As Boolean
            ' The output is cleared first, so a successful call never returns a key left over from
            ' an earlier call.
            strErrorResource = String.Empty

            Dim bolValidater As Boolean = Define.Validater.Execute(objGroupAbbr)
            If bolValidater = False Then
                ' The error key is built from the status and pattern that Validater recorded on
                ' its failed Execute call.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True
        End Function
#End Region

#End Region

#Region " Methods "

        ''' <summary>
        ''' calculate number of entry and empty address quick dial
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">address data collection</param>
        ''' <param name="intEntryCount">number of entry address</param>
        ''' <param name="intEmptyCount">number of empty address</param>
        ''' <param name="intErrorCount">number of error record address</param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount(ByVal objGroupAbbrCollection As DataObjectV65.Device.Address.CGroupAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            Dim objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr
            For Each objGroupAbbr In objGroupAbbrCollection
                Select Case objGroupAbbr.EditFlag
                    ' Only these three flags count as a registered group. NotRegistered, Deleted, OnError
                    ' and OnErrorDuplicate records are counted as empty.
                    Case CEnumDefineCommon.EEditFlag.Modified, CEnumDefineCommon.EEditFlag.Appended, CEnumDefineCommon.EEditFlag.Registered
                        ''collect records has registered for each group
                        intEntryCount += 1

                    Case Else

                End Select
            Next

            ' Every record whose flag is not one of the three counted above falls into the empty
            ' count. For example, 10 records with 7 entries give 3 empty.
            intEmptyCount = objGroupAbbrCollection.Count - intEntryCount
        End Sub

        ''' <summary>
        ''' IsEdited detects whether the data is edited or not.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objGroupAbbrCollection As DataObjectV65.Device.Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsEdited()
        End Function

        ''' <summary>
        ''' IsError detects whether the data has error or not.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objGroupAbbrCollection As DataObjectV65.Device.Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsError()
        End Function

        ''' <summary>
        ''' Remove Abbr No from Group Abbr collection.
        ''' </summary>
        ''' <param name="objGroupAbbrCollection"></param>
        ''' <param name="deleteAbbrNoList"></param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As DataObjectV65.Device.Address.CGroupAbbrCollection, ByVal deleteAbbrNoList As ArrayList, ByVal objProgramKeyCollection As DataObjectV65.Device.Address.CProgramKeyCollection, ByVal TsiList As DataObjectV65.Device.AdminSetting.Permanent.CTsi)
            ' An exception stops the loop. Groups already processed keep their changes, and
            ' nothing is reported to the caller.
            Try
                Dim blnChanged As Boolean
                Dim intCount As Integer
                Dim objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr
                Dim DestinationNo As String
                Dim bakEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag

                For Each objGroupAbbr In objGroupAbbrCollection
                    blnChanged = False
                    '' Get Abbr No in Group abbr
                    If Not objGroupAbbr.AbbrNoList Is Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                        ' The count is taken before any removal, so a change is detected by
                        ' comparing afterwards. For example, 5 numbers with 2 removed leaves 3,
                        ' which differs from 5.
                        intCount = objGroupAbbr.AbbrNoList.Count
                        ''Remove Abbr No from Destination of Group Abbr
                        For Each DestinationNo In deleteAbbrNoList
                            ' The match is plain string equality, so "01" and "1" are different
                            ' numbers here, unlike IsFoundLinkAbbrData, which compares
                            ' numerically. Each item of deleteAbbrNoList must be a String.
                            If objGroupAbbr.AbbrNoList.Contains(DestinationNo) Then
                                ''Remove Abbr No in Group abbr
                                objGroupAbbr.AbbrNoList.Remove(DestinationNo)
                            End If
                        Next

                        If objGroupAbbr.AbbrNoList.Count <> intCount Then
                            blnChanged = True
                        End If
                    End If

                    If blnChanged Then
                        With objGroupAbbr
                            ' A group that still has numbers is only marked Modified. Its TSI and
                            ' program key links stay as they are.
                            If .AbbrNoList.Count > 0 Then
                                .EditFlag = CEnumDefineCommon.EEditFlag.Modified
                            Else
                                ' The flag is saved before SetDefault so the Appended-or-existing
                                ' choice uses the state before the reset. The flag set afterwards
                                ' is the one that remains.
                                bakEditFlag = .EditFlag
                                .SetDefault(False)

                                Select Case bakEditFlag
                                    ' A group added in this session that has lost all its numbers
                                    ' goes back to NotRegistered and is not sent as a delete. An existing
                                    ' one becomes Deleted.
                                    Case CEnumDefineCommon.EEditFlag.Appended ''when it is edit for new, set as "None"
                                        .EditFlag = CEnumDefineCommon.EEditFlag.NotRegistered
                                    Case Else ''when it is edit for existing record, set as "Deleted"
                                        .EditFlag = CEnumDefineCommon.EEditFlag.Deleted

                                        ''remove data from TSI
                                        If CGroupAbbr.IsLinkToTsi(TsiList, objGroupAbbr) Then
                                            CGroupAbbr.RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo, TsiList)
                                        End If
                                End Select
                                ''remove GroupAbbr data from Program Key
                                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                            End If
                        End With
                    End If
                Next

            Catch objException As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Is the record in use by one of the other settings?
        ''' </summary>
        ''' <param name="objGroupAbbrCollection"></param>
        ''' <param name="strAbbrNo"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As DataObjectV65.Device.Address.CGroupAbbrCollection, ByVal strAbbrNo As String) As Boolean
            Dim blnFound As Boolean = False
            Dim graoupAbbr As DataObjectV65.Device.Address.CGroupAbbr
            Dim intIdx As Integer

            Try
                ' Input that is not numeric returns False before any group is searched. The
                ' comparison below is numeric, so "007" matches "7".
                If IsNumeric(strAbbrNo) = False Then
                    Return blnFound
                End If

                For Each graoupAbbr In objGroupAbbrCollection
                    ''Search to the each group
                    If Not graoupAbbr.AbbrNoList Is Nothing AndAlso graoupAbbr.AbbrNoList.Count > 0 Then
                        ' The search direction does not change the result, because the first match
                        ' ends the search.
                        For intIdx = graoupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                            ''when found the abbrevitiation with the desired no, return true.
                            If CInt(graoupAbbr.AbbrNoList(intIdx)) = CInt(strAbbrNo) Then
                                blnFound = True
                                ' Exit Try leaves both loops at once on the first match.
                                Exit Try
                            End If
                        Next
                    End If
                Next

            Catch objException As Exception

            End Try

            Return blnFound
        End Function

        ''' <summary>
        ''' creates new list columns.
        ''' </summary>
        ''' <returns>new list column collection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            ' Columns are added in SUBITEM_* order from 0 to 5, and each passes its own index.
            Dim objListColumnCollection As New CListView.CListColumnCollection()

            With objListColumnCollection
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_WELL_USE, CResource.GetResource("ListColumn_WellUse", "", ""), 55, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_SEARCH_KEY, CResource.GetResource("ListColumn_SearchKey", "", ""), 55, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' reset list columns.
        ''' </summary>
        ''' <param name="objListColumnCollection">list columns collection</param>
        ''' <param name="lstView">custom listview control</param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                ' ListView.Clear removes the columns as well as the items, so the items must be
                ' loaded again after this call.
                .Clear()

                Dim objListColumn As CListView.CListColumn
                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' remove color code for reset color list item with link to program key
        ''' </summary>
        ''' <returns>DialogResult</returns>
        ''' <remarks></remarks>
        Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr, _
                                                   ByVal objEditGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr, _
                                                   ByVal objProgramKeyCollection As DataObjectV65.Device.Address.CProgramKeyCollection, _
                                                   ByVal objParameterInfo As Plugin.IcarusPh10Plugin.GUI.CParameterInfo) As System.Windows.Forms.DialogResult

            '' check whether current status is empty
            If objEditGroupAbbr.EditFlag = CEnumDefineCommon.EEditFlag.NotRegistered Then
                ' A NotRegistered record is an empty slot, so there is no send group change to confirm.
                Return DialogResult.OK
            End If

            '' check whether selected group is modified
            If objEditGroupAbbr.WhatIsMySendGroup() = objOriginalGroupAbbr.WhatIsMySendGroup() Then
                ' When the send group is unchanged, no program key is affected and no question is
                ' asked.
                Return DialogResult.OK
            End If

            '' show messagebox for confirmation
            Dim objMsgBox As CMessageBox = New CMessageBox(objParameterInfo.MessageBoxTitle)
            Dim dlgResult As DialogResult = objMsgBox.ShowYesNoMsg("Message_ComfirmChangeSendGroup")
            If dlgResult = Windows.Forms.DialogResult.No Then
                ' Answering No returns before any program key is touched.
                Return DialogResult.No
            End If

            ''delete all the  function key as send mode were 'fax+scan'
            Dim objProgramKey As DataObjectV65.Device.Address.CProgramKey
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    If (.IsEntry() Or .IsError()) Then
                        ' A key is deleted only when all three conditions hold: it points to this
                        ' group by number, it is in fax+scan mode, and its send group differs from
                        ' the group's new one. The numbers are compared with CInt, so leading
                        ' zeros do not matter.
                        If objProgramKey.WhatIsMySendGroup() <> objEditGroupAbbr.WhatIsMySendGroup() _
                            AndAlso .WhatIsMySendMode() = CEnumDefineCommon.SendModeType.GroupAbbr _
                            AndAlso CInt(objProgramKey.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(objEditGroupAbbr.GroupAbbrNo) _
                            Then
                            CProgramKey.DeleteProgramKey(objProgramKey)
                        End If
                    End If
                End With
            Next

            '' when Program Key has link to group, update that number
            objParameterInfo.UpdateListViewByDeleteGroupAbbr()

            ' This is also returned after keys were deleted, so OK does not mean that nothing
            ' changed.
            Return DialogResult.OK
        End Function

        ''' <summary>
        ''' delete group data and remove its link from program key
        ''' </summary>
        ''' <param name="objGroupAbbr">group data</param>
        ''' <param name="objProgramKeyCollection">program key collection</param>
        ''' <remarks></remarks>
        Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr, ByVal objProgramKeyCollection As DataObjectV65.Device.Address.CProgramKeyCollection)
            With objGroupAbbr
                Select Case .EditFlag
                    ' A NotRegistered or Deleted record keeps its flag. SetDefault and the program key
                    ' unlink below still run for it.
                    Case CEnumDefineCommon.EEditFlag.Modified, CEnumDefineCommon.EEditFlag.Registered ''existing record, set as "Deleted"
                        .EditFlag = CEnumDefineCommon.EEditFlag.Deleted
                    Case CEnumDefineCommon.EEditFlag.Appended ''new record, set as "None"
                        .EditFlag = CEnumDefineCommon.EEditFlag.NotRegistered
                    Case CEnumDefineCommon.EEditFlag.OnError, CEnumDefineCommon.EEditFlag.OnErrorDuplicate
                        .EditFlag = CEnumDefineCommon.EEditFlag.NotRegistered
                End Select

                ' SetDefault runs after the flag is chosen, and the group number is read after
                ' SetDefault to unlink program keys.
                .SetDefault(False)
                ''remove GroupAbbr data from Program Key
                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
            End With
        End Sub

        ''' <summary>
        ''' Check group is link to Tsi or not
        ''' </summary>
        ''' <param name="objTsiSetting">tsi config</param>
        ''' <param name="objGroupAbbr">group data</param>
        ''' <param name="IsChkAbbr">when True, also search an abbreviation data</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' DQA #4702: Fix bug when restore abbr, list tsi also displayed information.
        ''' </history>
        Public Shared Function IsLinkToTsi(ByVal objTsiSetting As DataObjectV65.Device.AdminSetting.Permanent.CTsi, ByVal objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
            Dim isFound As Boolean = False
            Dim iCount_1, iCount_2 As Integer
            Dim iCount_3, iCount_4 As Integer

            With objTsiSetting
                '' check for TSI settings
                For iCount_1 = 0 To .TsiList.Count - 1
                    '' check from group to group
                    If .TsiList(iCount_1).Destination = "GroupAbbr" Then
                        If .TsiList(iCount_1).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            isFound = True
                            Exit For
                        End If
                        ''when IsChkAbbr value is True, search an abbreviation data
                    ElseIf IsChkAbbr = True AndAlso .TsiList(iCount_1).Destination = "Abbr" Then
                        ' Abbreviation numbers are matched only when IsChkAbbr is True. By default
                        ' only a direct group link counts.
                        For iCount_2 = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TsiList(iCount_1).AbbrNo.Equals(objGroupAbbr.AbbrNoList.Item(iCount_2).ToString()) Then
                                isFound = True
                                ' Exit For leaves only the inner loop. The outer loop goes on, but
                                ' isFound stays True.
                                Exit For
                            End If
                        Next iCount_2
                    End If
                Next iCount_1

                ''Check fax function
                If Not isFound Then
                    ' The second TSI list is searched only when the first has no match.
                    With .TsiConfiguration2
                        '' check for TSI settings
                        For iCount_3 = 0 To .TsiList.Count - 1
                            '' check from group to group
                            If .TsiList(iCount_3).Destination = "GroupAbbr" Then
                                If .TsiList(iCount_3).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                                    isFound = True
                                    Exit For
                                End If
                                ''when IsChkAbbr value is True, search an abbreviation data
                            ElseIf IsChkAbbr = True AndAlso .TsiList(iCount_3).Destination = "Abbr" Then
                                For iCount_4 = 0 To objGroupAbbr.AbbrNoList.Count - 1
                                    If .TsiList(iCount_3).AbbrNo.Equals(objGroupAbbr.AbbrNoList.Item(iCount_4).ToString()) Then
                                        isFound = True
                                        Exit For
                                    End If
                                Next
                            End If
                        Next iCount_3
                    End With
                End If

            End With

            Return isFound
        End Function

        ''' <summary>
        ''' Check group is link to Fax Forwarding
        ''' </summary>
        ''' <param name="objFaxForwarding">fax forwarding</param>
        ''' <param name="objGroupAbbr">group data</param>
        ''' <remarks></remarks>
        Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CForwarding, ByVal objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
            Dim isFound As Boolean = False
            Dim iCount As Integer

            With objFaxForwarding
                ' A Nothing condition or a "None" condition means forwarding is off, so the group
                ' is never treated as linked.
                If Not IsNothing(.Condition) Then
                    If Not .Condition.Equals("None") Then
                        If .Kind.Equals("Group") Then
                            If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                                isFound = True
                            End If
                        ElseIf IsChkAbbr = True AndAlso .Kind.Equals("Abbr") Then
                            ' Abbreviation targets are checked only when IsChkAbbr is True, and
                            ' each is matched against the group's numbers as strings.
                            For iCount = 0 To objGroupAbbr.AbbrNoList.Count - 1
                                If .TargetNo.Equals(objGroupAbbr.AbbrNoList.Item(iCount).ToString()) Then
                                    isFound = True
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            End With

            Return isFound
        End Function


        ''' <summary>
        ''' remove color code for reset color list item with link to TSI
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' DQA #4702: Fix bug when restore abbr, list tsi also displayed information.
        ''' </history>
        Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As DataObjectV65.Device.AdminSetting.Permanent.CTsi) As Boolean
            Dim isRemoveOK As Boolean = True


            Try
                ' Both lists are scanned to the end, so every entry that points to the group is
                ' cleared, not only the first.
                With TsiList
                    '' check for TSI settings
                    For iCount As Integer = 0 To .TsiList.Count - 1
                        '' check from group to group
                        If .TsiList(iCount).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(iCount).Destination.Equals("GroupAbbr") Then
                            '' remove all link
                            .TsiList(iCount).Destination = "None"
                            ' All link fields of the entry are overwritten along with Destination,
                            ' so no number from the removed group remains.
                            .TsiList(iCount).AbbrNo = "1"
                            .TsiList(iCount).BoxNo = "1"
                            .TsiList(iCount).GroupAbbrNo = "1"
                            .TsiList(iCount).TsiInfo = ""
                        End If
                    Next iCount


                    ''Check fax function
                    With .TsiConfiguration2
                        '' check for TSI settings
                        For iCount As Integer = 0 To .TsiList.Count - 1
                            '' check from group to group
                            If .TsiList(iCount).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(iCount).Destination.Equals("GroupAbbr") Then
                                '' remove all link
                                .TsiList(iCount).Destination = "None"
                                .TsiList(iCount).AbbrNo = "1"
                                .TsiList(iCount).BoxNo = "1"
                                .TsiList(iCount).GroupAbbrNo = "1"
                                .TsiList(iCount).TsiInfo = ""
                            End If
                        Next iCount

                    End With
                End With

            Catch ex As Exception
                ' False is returned only when an exception occurs. Entries cleared before the
                ' exception stay cleared.
                isRemoveOK = False

            End Try

            Return isRemoveOK
        End Function


        ''' <summary>
        ''' Seach Quick Dial record where Group No = nGropNo
        ''' </summary>
        ''' <param name="objGroupAbbrCollection">quick dial collection</param>
        ''' <param name="nGropNo">Quick Dial No</param>
        ''' <returns> CGroupAbbr ojbect </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetGroupAbbrFromNo(ByVal objGroupAbbrCollection As DataObjectV65.Device.Address.CGroupAbbrCollection, ByVal nGropNo As Integer) As DataObjectV65.Device.Address.CGroupAbbr
            For Each objGroupAbbr As DataObjectV65.Device.Address.CGroupAbbr In objGroupAbbrCollection
                ' The first group whose number matches is returned, and Nothing is returned when
                ' none matches. A GroupAbbrNo that CInt cannot convert throws, and the exception
                ' is not caught here.
                If CInt(objGroupAbbr.GroupAbbrNo) = nGropNo Then
                    Return objGroupAbbr
                End If
            Next
            Return Nothing

        End Function

#End Region

    End Class

End Namespace

#End Region
