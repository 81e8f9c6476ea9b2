' Shared helpers for the group address list. They validate one group, count entries, build and
' reset the list view columns, and keep related data in step when groups or their member numbers
' are removed. RemoveAbbrData and DeleteGroupAbbr both move a group through its edit flag states
' and then clear its number from program keys through CProgramKey.RemoveGroupAbbrData.
' RemoveAbbrData also resets TSI rows that point at a group it empties. LinkCancelToProgram asks
' the user before a send group change and deletes program keys that no longer fit. The TSI and
' forwarding link checks compare numbers as strings, while IsFoundLinkAbbrData compares them as
' integers.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library

Namespace Utility

    Public Class CGroupAbbr
        ''' <summary>
        ''' These are the subitem indexes of the group list. CreateListColumns passes each one to
        ''' its CListColumn, which fixes the order as status, number, name, address.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_ADDRESS As Integer = 3

        ' 共通チェック
        Public Shared Function Validator(ByVal objGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr, ByRef strErrorResource As String) As Boolean
            ' The key is cleared first so a caller never sees one left from an earlier call. On
            ' failure, the status and format pattern that Execute left on Validater are turned
            ' into a resource key by CValidateError.ToResource.
            strErrorResource = ""
            If Not Validater.[Execute](objGroupAbbr) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        ' データ件数取得
        Public Shared Sub DataCount(ByVal objGroupAbbrCollection As DataObjectV40.Device.Address.CGroupAbbrCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            Dim objTempGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0
            For Each objTempGroupAbbr In objGroupAbbrCollection
                ' Only Registered, Appended and Modified count as entries. Any other flag, such as Deleted or
                ' NotRegistered, counts as empty.
                Select Case objTempGroupAbbr.EditFlag
                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                        intEntryCount += 1
                End Select
            Next
            ' Empty is every group that is not an entry. For example, 10 groups with 4 of them
            ' Registered, Appended or Modified give 4 entries and 6 empty.
            intEmptyCount = objGroupAbbrCollection.Count - intEntryCount
        End Sub

        ' 編集あり判定
        Public Shared Function IsEdited(ByVal objGroupAbbrCollection As DataObjectV40.Device.Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsEdited()
        End Function

        ' エラーあり判定
        Public Shared Function IsError(ByVal objGroupAbbrCollection As DataObjectV40.Device.Address.CGroupAbbrCollection) As Boolean
            Return objGroupAbbrCollection.IsError()
        End Function

        ' グループアドレス削除
        Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As DataObjectV40.Device.Address.CGroupAbbrCollection, _
                                         ByVal deleteAbbrNoList As ArrayList, ByVal objProgramKeyCollection As DataObjectV40.Device.Address.CProgramKeyCollection, ByVal TsiList As DataObjectV40.Device.AdminSetting.Permanent.CTsi)
            ' An exception ends the pass without reaching the caller, and groups handled before it
            ' keep their changes.
            Try
                For Each objTempGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr In objGroupAbbrCollection
                    Dim bCheckFlg As Boolean = False
                    Dim iCount As Integer

                    ' A group with no member list, or an empty one, is skipped because there is
                    ' nothing to remove from it.
                    If Not objTempGroupAbbr.AbbrNoList Is Nothing AndAlso objTempGroupAbbr.AbbrNoList.Count > 0 Then
                        ' The count before removal is kept to detect a change. Members 1, 2 and 3
                        ' with 2 and 9 in deleteAbbrNoList leave 2 members, 3 differs from 2, and
                        ' the group is flagged.
                        iCount = objTempGroupAbbr.AbbrNoList.Count

                        For Each delAbbrNo As String In deleteAbbrNoList
                            If objTempGroupAbbr.AbbrNoList.Contains(delAbbrNo) Then
                                objTempGroupAbbr.AbbrNoList.Remove(delAbbrNo)
                            End If
                        Next

                        If objTempGroupAbbr.AbbrNoList.Count <> iCount Then
                            bCheckFlg = True
                        End If
                    End If

                    ' bCheckFlg is True only when at least one member number was removed, so
                    ' untouched groups keep their flag.
                    If bCheckFlg Then
                        With objTempGroupAbbr
                            ' A group that still has members is kept and marked Modified; an
                            ' Appended one stays Appended.
                            If .AbbrNoList.Count > 0 Then
                                If .EditFlag <> DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended Then
                                    .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                                End If
                            Else
                                ' The flag is read before SetDefault(False) so that the choice
                                ' below depends on the state the group had when this pass reached
                                ' it.
                                Dim eOldEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag = .EditFlag
                                ' OKボタンを押下した時点でアプリから、データを消しておく。
                                .SetDefault(False)
                                ' An entry that was only added in this session becomes NotRegistered.
                                ' Any other entry becomes Deleted.
                                Select Case eOldEditFlag
                                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                                        ' Appended・・・未エントリー状態から追加操作によりエントリーされてデータの場合
                                        .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                    Case Else
                                        ' Registered・・・エントリー済みのデータの場合
                                        .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted

                                        'CTS-1509　TSI設定でグループから外した場合　start
                                        If CGroupAbbr.IsLinkToTsi(TsiList, objTempGroupAbbr) = True Then
                                            RemoveTsiGroupAbbr(objTempGroupAbbr.GroupAbbrNo, TsiList)
                                        End If
                                        'CTS-1509　TSI設定でグループから外した場合　end

                                End Select

                                'プログラムキーのグループアドレスクリア
                                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                            End If
                        End With
                    End If
                Next
            Catch ex As Exception
            Finally
            End Try
        End Sub

        ' Abbrリンクデータがあるか
        Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As DataObjectV40.Device.Address.CGroupAbbrCollection, ByVal strAbbrNo As String) As Boolean
            Dim result As Boolean = False
            Try
                ' A non-numeric strAbbrNo returns False at once. Numbers are compared as integers,
                ' so 007 matches a member stored as 7, and Exit Try leaves with True on the first
                ' hit.
                If IsNumeric(strAbbrNo) Then
                    For Each objGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr In objGroupAbbrCollection
                        Dim i As Integer
                        If Not objGroupAbbr.AbbrNoList Is Nothing Then
                            If objGroupAbbr.AbbrNoList.Count > 0 Then
                                For i = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                                    ' A member that CInt cannot convert raises an exception, which
                                    ' is caught and leaves the result False.
                                    If CInt(objGroupAbbr.AbbrNoList(i)) = CInt(strAbbrNo) Then
                                        result = True
                                        Exit Try
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
            Finally
            End Try
            Return result
        End Function

        ' グループアドレス用リストカラムコレクション生成
        '   生成するタイミングは、各タブの初期表示時
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            ' ResetListColumns later takes this collection and adds its columns to a ListView in
            ' this order.
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ' グループアドレス用リスト桁表示リセット
        '   リセットするタイミングは、
        '       １）桁ドラッグ後
        '       ２）該当タブが選択されて表示されるとき
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            Dim objListColumn As CListView.CListColumn
            With lstView
                ' ListView.Clear removes rows as well as columns, so the view is empty after a
                ' reset and its rows have to be added again.
                .Clear()
                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ' プログラムキーへのリンク解除
        Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr, _
                                                   ByVal objEditGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr, _
                                                   ByVal objProgramKeyCollection As DataObjectV40.Device.Address.CProgramKeyCollection, _
                                                   ByVal objParameterInfo As CParameterInfo) As DialogResult
            ' Asks before changing the send group of a group that program keys point to. It
            ' returns OK with no prompt when the entry is NotRegistered or the send group is unchanged.
            ' It returns No, with nothing changed, when the user declines.
            Dim msg As CMessageBox
            If objEditGroupAbbr.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered Then
                Return DialogResult.OK
            End If
            If objEditGroupAbbr.WhatIsMySendGroup = objOriginalGroupAbbr.WhatIsMySendGroup Then
                Return DialogResult.OK
            End If

            msg = New CMessageBox(objParameterInfo.MessageBoxTitle)
            If msg.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = DialogResult.No Then
                Return DialogResult.No
            End If
            Dim objProgramKey As DataObjectV40.Device.Address.CProgramKey
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' A key is deleted only if it is an entry or in error, sends by group address,
                    ' and points at this group. The numbers are compared as integers, so 05
                    ' matches 5. Its send group must also differ from the group's new one.
                    If (.IsEntry Or .IsError) AndAlso _
                       .WhatIsMySendGroup <> objEditGroupAbbr.WhatIsMySendGroup AndAlso _
                       .WhatIsMySendMode = DataObjectV40.Device.Common.CEnumDefine.SendModeType.GroupAbbr AndAlso _
                       CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(objEditGroupAbbr.GroupAbbrNo) Then
                        CProgramKey.DeleteProgramKey(objProgramKey)
                    End If
                End With
            Next
            ' The list view is refreshed after the loop even when no key matched.
            objParameterInfo.UpdateListViewByDeleteGroupAbbr()
            Return DialogResult.OK
        End Function

        ' グループアドレスの削除
        Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr, ByVal objProgramKeyCollection As DataObjectV40.Device.Address.CProgramKeyCollection)

            ' Registered and Modified become Deleted. Appended, OnError and OnErrorDuplicate become NotRegistered. Deleted and
            ' NotRegistered stay as they are. Unlike RemoveAbbrData, TSI rows are not touched here.
            With objGroupAbbr
                Select Case .EditFlag
                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                        .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                        .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        .EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                ' The reset and the program key clearing run for every starting flag, including
                ' groups that were already Deleted or NotRegistered.
                .SetDefault(False)
                CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
            End With
        End Sub

        ' TSI設定にリンクしているかの判定
        Public Shared Function IsLinkToTsi(ByVal objTsiSetting As DataObjectV40.Device.AdminSetting.Permanent.CTsi, ByVal objGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
            Dim IsLink As Boolean = False

            With objTsiSetting

                ' Every TSI row is scanned. A GroupAbbr row whose group number equals this group's
                ' as an exact string gives True and ends the scan, so 05 does not match 5. With
                ' IsChkAbbr, an Abbr row that matches any member number also counts; only the
                ' inner loop stops, but the result stays True.
                For i As Integer = 0 To .TsiList.Count - 1
                    If .TsiList(i).Destination = "GroupAbbr" Then
                        If False = .TsiList(i).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                            'グループアドレス比較対象ではない場合
                            Continue For
                        End If
                        IsLink = True
                        Exit For
                    ElseIf IsChkAbbr AndAlso .TsiList(i).Destination = "Abbr" Then
                        For j As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                            If .TsiList(i).AbbrNo.Equals(objGroupAbbr.AbbrNoList(j).ToString) Then
                                IsLink = True
                                Exit For
                            End If
                        Next
                    End If

                Next
            End With
            Return IsLink
        End Function

        ''' <summary>
        ''' Tells whether the forwarding setting points at this group. A missing or None condition
        ''' gives False. Kind Group matches when TargetNo equals the group number as a string. Kind
        ''' Abbr is checked only with IsChkAbbr and matches when TargetNo equals any member number.
        ''' Any other kind gives False.
        ''' </summary>
        Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CForwarding, ByVal objGroupAbbr As DataObjectV40.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean
            Dim IsLink As Boolean = False
            With objFaxForwarding
                If IsNothing(.Condition) = True OrElse .Condition.Equals("None") Then
                    '直前にNoneにしたものと思う。
                    Return False
                End If
                If .Kind.Equals("Group") Then
                    If False = .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) Then
                        Return False
                    End If
                    IsLink = True
                ElseIf IsChkAbbr AndAlso .Kind.Equals("Abbr") Then
                    For i As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If .TargetNo.Equals(objGroupAbbr.AbbrNoList(i).ToString) Then
                            IsLink = True
                            Exit For
                        End If
                    Next
                End If
            End With
            Return IsLink
        End Function

#Region "リンクしているグループアドレスのクリア"

        'リンクしているグループアドレスのクリア
        Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As DataObjectV40.Device.AdminSetting.Permanent.CTsi) As Boolean
            Dim result As Boolean = True

            Try

                With TsiList
                    ' Each row aimed at sTargetNo with destination GroupAbbr goes back to
                    ' destination None, with its numbers set to 1 and its info emptied. Rows for
                    ' other groups or destinations are left alone. False is returned only if an
                    ' exception stops the loop, and rows reset before it stay reset.
                    For i As Integer = 0 To .TsiList.Count - 1
                        If .TsiList(i).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(i).Destination.Equals("GroupAbbr") Then
                            .TsiList(i).Destination = "None"
                            .TsiList(i).AbbrNo = "1"
                            .TsiList(i).BoxNo = "1"
                            .TsiList(i).GroupAbbrNo = "1"
                            .TsiList(i).TsiInfo = ""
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
