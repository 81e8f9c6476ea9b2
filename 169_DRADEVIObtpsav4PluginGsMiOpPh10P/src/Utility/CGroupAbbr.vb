' Shared helpers for the group abbreviation list: they validate one group, count list states,
' carry the removal of abbreviation numbers or of a whole group into program keys and TSI
' settings, detect links from TSI and fax forwarding, and build list view columns. Removals first
' change the group's EditFlag, then reset the group with SetDefault, and then clear program keys
' bound to its number through CProgramKey.RemoveGroupAbbrData. RemoveAbbrData relies on
' IsLinkToTsi and RemoveTsiGroupAbbr for the TSI side. CreateListColumns builds the column set
' that ResetListColumns installs into a ListView.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl

Namespace Utility

    Public Class CGroupAbbr

        ''' <summary>
        ''' Sub-item indexes of the list view columns; CreateListColumns adds the columns in this
        ''' order, 0 to 3.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_ADDRESS As Integer = 3

#Region "Public Shared Methods"

        ''' <summary>
        ''' Runs the shared Define.Validater on one group and, on failure, turns its ErrorStatus and
        ''' ErrorFormatPatternValue into a resource key. The error details are read straight after
        ''' Execute because they are held on the shared validator and are not returned by the call.
        ''' </summary>
        Public Shared Function Validator(ByVal objGroupAbbr As DataObjectV345.Device.Address.CGroupAbbr, ByRef strErrorResource As String) As Boolean
            ' Cleared first so that a successful call never leaves a key from an earlier call in
            ' the caller's variable.
            strErrorResource = ""

            ' CH
            If Not Define.Validater.Execute(objGroupAbbr) Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)

                Return False
            End If


            Return True
        End Function


        ''' <summary>
        ''' Counts as entries the items flagged Modified, Appended or Registered, and counts every
        ''' other item as empty, whatever its flag. For example, 10 items with 6 entries give
        ''' intEntryCount 6 and intEmptyCount 4.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objGroupAbbrCollection As DataObjectV345.Device.Address.CGroupAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            Dim objGroupAbbr As DataObjectV345.Device.Address.CGroupAbbr

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objGroupAbbr In objGroupAbbrCollection
                Select Case objGroupAbbr.EditFlag
                    Case Common.CEnumDefine.EEditFlag.Modified
                        intEntryCount += 1
                    Case Common.CEnumDefine.EEditFlag.Appended
                        intEntryCount += 1
                    Case Common.CEnumDefine.EEditFlag.Registered
                        intEntryCount += 1
                End Select
            Next

            intEmptyCount = objGroupAbbrCollection.Count - intEntryCount
        End Sub

        Public Shared Function IsEdited(ByVal objGroupAbbrCollection As DataObjectV345.Device.Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsEdited()
        End Function

        Public Shared Function IsError(ByVal objGroupAbbrCollection As DataObjectV345.Device.Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsError()
        End Function

        ''' <summary>
        ''' Strips each number in deleteAbbrNoList from every group's member list, then updates only
        ''' the groups whose list actually shrank. A group that keeps members becomes Modified. A
        ''' group left with none is reset and either goes back to NotRegistered if it was Appended,
        ''' or is marked Deleted with its TSI routing cleared. In both cases program keys sending to
        ''' it are cleared. Any exception ends the loop silently, so groups already handled stay
        ''' changed.
        ''' </summary>
        Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As DataObjectV345.Device.Address.CGroupAbbrCollection, ByVal deleteAbbrNoList As ArrayList, ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection, ByVal TsiList As DataObjectV345.Device.AdminSetting.Permanent.CTsi)
            Dim bFlg As Boolean
            Dim Index As Integer
            Dim objGroupAbbr As DataObjectV345.Device.Address.CGroupAbbr
            Dim DelAbbrNo As String
            Dim DelFlgModeType As DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            Try
                For Each objGroupAbbr In objGroupAbbrCollection
                    bFlg = False

                    If Not objGroupAbbr.AbbrNoList Is Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                        ' Member count before removal; comparing it afterwards shows whether this
                        ' group held any deleted number. For example, 3 members with one matching
                        ' deleted number leave 2, so bFlg becomes True.
                        Index = objGroupAbbr.AbbrNoList.Count

                        For Each DelAbbrNo In deleteAbbrNoList
                            If objGroupAbbr.AbbrNoList.Contains(DelAbbrNo) Then
                                objGroupAbbr.AbbrNoList.Remove(DelAbbrNo)
                            End If

                        Next

                        If objGroupAbbr.AbbrNoList.Count <> Index Then
                            bFlg = True
                        End If

                    End If

                    If bFlg Then
                        With objGroupAbbr
                            If .AbbrNoList.Count > 0 Then
                                .EditFlag = Common.CEnumDefine.EEditFlag.Modified
                            Else
                                ' The flag is saved before SetDefault so that the choice below
                                ' rests on the state the group had on entry, not on whatever
                                ' SetDefault leaves.
                                DelFlgModeType = .EditFlag
                                .SetDefault(False)

                                Select Case DelFlgModeType
                                    Case Common.CEnumDefine.EEditFlag.Appended
                                        .EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
                                    Case Else
                                        .EditFlag = Common.CEnumDefine.EEditFlag.Deleted
                                        ' IsLinkToTsi is called without IsChkAbbr, so only TSI
                                        ' entries routed to the whole group are reset, not those
                                        ' routed to single member abbreviations.
                                        If IsLinkToTsi(TsiList, objGroupAbbr) = True Then
                                            RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo, TsiList)
                                        End If
                                End Select
                                ' Runs in both branches, so program keys lose their link to this
                                ' group whether it is marked Deleted or returned to NotRegistered.
                                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                            End If
                        End With
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub


        ''' <summary>
        ''' Reports whether any group lists strAbbrNo as a member, comparing as integers so that
        ''' "007" matches a stored "7". A non-numeric strAbbrNo returns False without scanning, and
        ''' a conversion error on a stored entry ends the search and returns the result so far.
        ''' </summary>
        Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As DataObjectV345.Device.Address.CGroupAbbrCollection, ByVal strAbbrNo As String) As Boolean
            Dim objGroup As DataObjectV345.Device.Address.CGroupAbbr
            Dim result As Boolean = False
            Try
                If IsNumeric(strAbbrNo) Then
                    For Each objGroup In objGroupAbbrCollection
                        If objGroup.AbbrNoList IsNot Nothing AndAlso objGroup.AbbrNoList.Count > 0 Then
                            For inti As Integer = objGroup.AbbrNoList.Count - 1 To 0 Step -1
                                If CInt(objGroup.AbbrNoList(inti)) = CInt(strAbbrNo) Then
                                    result = True
                                    ' Exit Try leaves both loops at once and falls through to the
                                    ' Return with True.
                                    Exit Try
                                End If
                            Next

                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Builds four columns with headers taken from resources, each keyed by its SUBITEM
        ''' constant; the status, number and name columns are 65, 40 and 150 wide.
        ''' </summary>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As CListView.CListColumnCollection

            objListColumnCollection = New CListView.CListColumnCollection


            With objListColumnCollection
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection
        End Function


        ''' <summary>
        ''' ListView.Clear removes items as well as columns, so the list has to be filled again
        ''' after this call; the columns are then added in the collection's order.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            Dim objListColumn As CListView.CListColumn


            'ListView -Reset-
            With lstView
                .Clear()

                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub


        ''' <summary>
        ''' Asks for confirmation before a send group change removes program keys that send to this
        ''' group. It returns OK with nothing changed when the group is NotRegistered or when its
        ''' send group equals the original's. On No it returns No and leaves the program keys
        ''' untouched. On Yes it deletes every matching key and refreshes the list view.
        ''' </summary>
        Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As DataObjectV345.Device.Address.CGroupAbbr, ByVal objEditGroupAbbr As DataObjectV345.Device.Address.CGroupAbbr, ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection, ByVal objParameterInfo As GUI.CParameterInfo) As DialogResult
            Dim objMessageBox As Library.CMessageBox
            Dim objProgramKey As DataObjectV345.Device.Address.CProgramKey

            If objEditGroupAbbr.EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered Then
                Return DialogResult.OK
            End If

            If objEditGroupAbbr.WhatIsMySendGroup() = objOriginalGroupAbbr.WhatIsMySendGroup() Then
                Return DialogResult.OK
            End If

            objMessageBox = New Library.CMessageBox(objParameterInfo.MessageBoxTitle)

            If objMessageBox.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = DialogResult.No Then
                Return DialogResult.No
            End If

            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' A key is deleted only if it is an entry or in error, sends in GroupAbbr
                    ' mode, targets this group number and uses a send group other than the edited
                    ' one. Numbers are compared as integers, so "03" and "3" match, and Or
                    ' evaluates both IsEntry and IsError.
                    If (.IsEntry() Or .IsError()) AndAlso .WhatIsMySendGroup <> objEditGroupAbbr.WhatIsMySendGroup AndAlso .WhatIsMySendMode = Common.CEnumDefine.SendModeType.GroupAbbr AndAlso CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(objEditGroupAbbr.GroupAbbrNo) Then
                        CProgramKey.DeleteProgramKey(objProgramKey)
                    End If
                End With
            Next

            objParameterInfo.UpdateListViewByDeleteGroupAbbr()

            Return DialogResult.OK
        End Function

        ''' <summary>
        ''' Delete Group Abbr
        ''' </summary>
        ''' <param name="objGroupAbbr"></param>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DataObjectV345.Device.Address.CGroupAbbr, ByVal objProgramKeyCollection As DataObjectV345.Device.Address.CProgramKeyCollection)
            ' Registered or Modified groups become Deleted, while Appended and error groups go
            ' back to NotRegistered; any other flag is left as it is. The reset and the program
            ' key cleanup then run for every flag, and unlike RemoveAbbrData no TSI entry is
            ' touched.
            With objGroupAbbr
                Select Case .EditFlag
                    Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Registered
                        .EditFlag = Common.CEnumDefine.EEditFlag.Deleted

                    Case Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        .EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
                End Select

                .SetDefault(False)

                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
            End With
        End Sub

        ''' <summary>
        ''' Scans every TSI entry. An entry routed to "GroupAbbr" matches on an exact string
        ''' comparison of group numbers, so "03" does not equal "3". With IsChkAbbr, an entry routed
        ''' to "Abbr" also matches if its number equals any member's number as text.
        ''' </summary>
        Public Shared Function IsLinkToTsi(ByVal objTsiSetting As DataObjectV345.Device.AdminSetting.Permanent.CTsi, ByVal objGroupAbbr As DataObjectV345.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
            Dim result As Boolean = False
            Dim i As Integer
            Dim j As Integer

            With objTsiSetting
                For i = 0 To .TsiList.Count - 1
                    If .TsiList.Item(i).Destination = "GroupAbbr" Then
                        If .TsiList.Item(i).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            result = True
                            ' Ends the whole scan at the first group match.
                            Exit For
                        End If
                    End If
                    If IsChkAbbr AndAlso .TsiList.Item(i).Destination = "Abbr" Then
                        For j = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TsiList.Item(i).AbbrNo.Equals(objGroupAbbr.AbbrNoList(j).ToString()) Then
                                result = True
                                ' Ends only the member loop; the outer scan goes on, but nothing
                                ' sets result back to False.
                                Exit For
                            End If
                        Next

                    End If
                Next
            End With

            Return result
        End Function

        ''' <summary>
        ''' Check Fax Forwarding link to Abbr
        ''' </summary>
        Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CForwarding, ByVal objGroupAbbr As DataObjectV345.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
            Dim result As Boolean = False
            Dim i As Integer

            With objFaxForwarding
                ' Only an active forwarding counts, so Condition must be set and not "None". Kind
                ' "Group" matches the group number as text. Kind "Abbr" is checked only when
                ' IsChkAbbr is True, against each member number.
                If Not IsNothing(.Condition) AndAlso Not .Condition.Equals("None") Then
                    If .Kind.Equals("Group") Then
                        If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            result = True
                        End If
                    ElseIf IsChkAbbr AndAlso .Kind.Equals("Abbr") Then
                        For i = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TargetNo.Equals(objGroupAbbr.AbbrNoList(i).ToString()) Then
                                result = True
                                Exit For
                            End If
                        Next

                    End If
                End If
            End With

            Return result
        End Function


        ''' <summary>
        ''' Resets every TSI entry routed to this group: its destination becomes "None", its three
        ''' number fields become "1" and TsiInfo becomes empty. It returns False if an exception
        ''' interrupts the loop, and entries already reset stay changed; RemoveAbbrData ignores the
        ''' return value.
        ''' </summary>
        Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As DataObjectV345.Device.AdminSetting.Permanent.CTsi) As Boolean
            Dim Index As Integer
            Dim result As Boolean = True

            Try

                With TsiList
                    For Index = 0 To .TsiList.Count - 1
                        If .TsiList.Item(Index).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList.Item(Index).Destination.Equals("GroupAbbr") Then
                            .TsiList.Item(Index).Destination = "None"
                            .TsiList.Item(Index).AbbrNo = "1"
                            .TsiList.Item(Index).BoxNo = "1"
                            .TsiList.Item(Index).GroupAbbrNo = "1"
                            .TsiList.Item(Index).TsiInfo = ""
                        End If
                    Next

                End With
            Catch ex As Exception
                result = False
            End Try
            Return result
        End Function

#End Region

    End Class

End Namespace
