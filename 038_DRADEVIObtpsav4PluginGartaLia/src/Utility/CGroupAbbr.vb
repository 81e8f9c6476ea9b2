' Shared helpers for group abbr data objects: validating one entry, counting used and free
' entries, and building the list view columns. They also remove abbr numbers or whole groups while
' keeping program keys and TSI settings consistent, and report links to TSI and fax forwarding.
' The class holds no state of its own; every method works on the collections and objects passed in
' and changes them in place. RemoveAbbrData and DeleteGroupAbbr both change EditFlag, then call
' SetDefault(False), then call CProgramKey.RemoveGroupAbbrData. RemoveAbbrData also uses
' IsLinkToTsi and RemoveTsiGroupAbbr, and the collection returned by CreateListColumns is meant to
' be passed to ResetListColumns.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant

Namespace Utility
Public Class CGroupAbbr

    'ListViewのSubItemのインデックスを定数として定義する。
    Public Const SUBITEM_EDIT_MODE As Integer = 0           'EditMode
    ''' <summary>
    ''' These indexes also give the column order, because CreateListColumns adds the columns in this
    ''' sequence.
    ''' </summary>
    Public Const SUBITEM_NUMBER As Integer = 1              '設定No.
    Public Const SUBITEM_NAME As Integer = 2                '設定名/グループ ABBR No.
    Public Const SUBITEM_ADDRESS As Integer = 3             '内容

    '-------------------------------------------------------------------------------
    ' 機能 : 指定なしグループ編集ファンクションを呼び出す。
    ' 引数 : ByVal objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr : 指定なしグループ
    ' 　     : ByRef strErrorResource As String：　エラー文
    ' 戻り値: True  : バリデート成功
    ' 　    : False : バリデート失敗
    '-------------------------------------------------------------------------------
    Public Shared Function Validator(ByVal objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr, ByRef strErrorResource As String) As Boolean

        ' Cleared first so that a True result never carries an error key left over from an earlier
        ' call, since the argument is ByRef.
        strErrorResource = "" 'エラーリソースを初期化する。

        If Validater.Execute(objGroupAbbr) = False Then
            ' ErrorStatus and ErrorFormatPatternValue are read right after Execute returns False,
            ' so they describe this object's failure, and the pair is turned into a resource key.
            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            Return False
        End If

        Return True

    End Function

    '機能：指定されたグループabbr中のデータ数を取得する。
    Public Shared Sub DataCount(ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection, _
                                ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
        ' All three outputs are ByRef and are reset so that nothing left over from the caller
        ' survives.
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0

        Dim objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr
        For Each objGroupAbbr In objGroupAbbrCollection
            Select Case objGroupAbbr.EditFlag
                ' Only these three flags count as used entries; every other flag, such as
                ' NotRegistered or Deleted, counts as empty.
                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.OnError
                    intEntryCount += 1
            End Select
        Next

        ' Empty is worked out rather than counted. For example, 10 entries with 3 Registered and 1
        ' Appended give 4 used and 10 - 4 = 6 empty.
        intEmptyCount = objGroupAbbrCollection.Count - intEntryCount

    End Sub

    '機能：指定されたグループabbr中にデータをが編集されたかどうかを返す。
    Public Shared Function IsEdited(ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection) As Boolean

        Return objGroupAbbrCollection.IsEdited()

    End Function

    '機能：指定されたグループabbr中にデータをが異常かどうかを返す。
    Public Shared Function IsError(ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection) As Boolean

        Return objGroupAbbrCollection.IsError()

    End Function

    '機能：指定されたダイレクト番号をグループabbr中から削除する。
    Public Shared Sub RemoveAbbrData(ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection, ByVal deleteAbbrNoList As ArrayList, _
                                     ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection, ByVal TsiList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CTsi)

        Try

            Dim intCount As Integer
            Dim bIsDirt As Boolean
            bIsDirt = False
            For Each objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr In objGroupAbbrCollection

                ' Reset for each group so that a change in one group does not make later,
                ' unchanged groups look edited.
                bIsDirt = False

                If Not objGroupAbbr.AbbrNoList Is Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then

                    ' The count from before removal is kept so that a change can be found by
                    ' comparing counts afterwards, without tracking each removal.
                    intCount = objGroupAbbr.AbbrNoList.Count

                    For Each strAbbrNo As String In deleteAbbrNoList

                        If objGroupAbbr.AbbrNoList.Contains(strAbbrNo) = True Then
                            'ダイレクト番号があれば削除する
                            objGroupAbbr.AbbrNoList.Remove(strAbbrNo)
                        End If
                    Next

                    ' For example, AbbrNoList {"3","5"} with "5" to delete goes from 2 to 1, so
                    ' the group is marked changed. A group that contains none of the numbers keeps
                    ' its count and is left alone.
                    If objGroupAbbr.AbbrNoList.Count <> intCount Then
                        bIsDirt = True
                    End If

                End If

                If bIsDirt = True Then
                    With objGroupAbbr

                        ' A group that still has members is marked Appended, so it counts as a
                        ' used, edited entry.
                        If .AbbrNoList.Count > 0 Then
                            .EditFlag = EEditFlag.Appended
                        Else
                            ' The flag is saved before SetDefault runs so that the branch below
                            ' decides on the state the group had before it was cleared.
                            Dim eBeforeEditFlag As EEditFlag = .EditFlag

                            .SetDefault(False)

                            Select Case eBeforeEditFlag

                                ' A group that was already registered becomes Deleted. Any other
                                ' emptied group becomes NotRegistered, and only this branch clears
                                ' a TSI entry that points at the group.
                                Case EEditFlag.Registered
                                    .EditFlag = EEditFlag.Deleted
                                Case Else
                                    .EditFlag = EEditFlag.NotRegistered
                                    If CGroupAbbr.IsLinkToTsi(TsiList, objGroupAbbr) = True Then
                                        RemoveTsiGroupAbbr(objGroupAbbr.GroupAbbrNo, TsiList)
                                    End If
                            End Select

                            'プログラムキーにリンクを削除する
                            CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)
                        End If

                    End With
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    '機能：指定されたグループabbr内でダイレクト番号のいずれかがリンクされているか返す。
    Public Shared Function IsFoundLinkAbbrData(ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection, _
                                               ByVal strAbbrNo As String) As Boolean

        Dim bIsValue As Boolean = False
        Try

            ' A non-numeric strAbbrNo returns False at once. Otherwise both sides go through CInt,
            ' so "05" matches a stored "5".
            If IsNumeric(strAbbrNo) Then
                For Each objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr In objGroupAbbrCollection

                    If Not objGroupAbbr.AbbrNoList Is Nothing AndAlso objGroupAbbr.AbbrNoList.Count > 0 Then
                        For intCnt As Integer = objGroupAbbr.AbbrNoList.Count - 1 To 0 Step -1
                            If CInt(objGroupAbbr.AbbrNoList(intCnt)) = CInt(strAbbrNo) Then
                                bIsValue = True
                                ' Exit Try leaves both loops at the first match, because the rest
                                ' of the scan cannot change a True result.
                                Exit Try
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        Return bIsValue

    End Function

    '機能：グループabbrエディットのリストビューに設定する項目をすべて定義するコレクションを生成する。
    Public Shared Function CreateListColumns() As CListColumnCollection

        Dim objListColumnCollection As New CListColumnCollection

        With objListColumnCollection
            ' Each column is keyed by its SUBITEM constant and gets a header from resources, a
            ' width and an alignment.
            .Add(New CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            .Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_GroupName", "", ""), 150, HorizontalAlignment.Left, True))
            .Add(New CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_Address", "", ""), -2, HorizontalAlignment.Left, True))
        End With

        Return objListColumnCollection

    End Function

    '機能：グループabbrエディットのリストビューに設定するSubItemの列定義情報を用いてリストビューのヘッダーコレクションを生成する。
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)

        With lstView
            ' Clear removes the view's items as well as its columns, so this rebuilds the view
            ' from empty, and the columns are added in collection order.
            .Clear()
            For Each objListColumn As CListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With

    End Sub

    '機能：プログラムキーの送信先設定の確認メッセージを表示する。
    Public Shared Function LinkCancelToProgram(ByVal objOriginalGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr, _
                                               ByVal objEditGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr, _
                                               ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection, _
                                               ByVal objParameterInfo As CParameterInfo) As DialogResult

        ' No prompt is needed when the edited group is being deleted, or when its send group has
        ' not changed, so no program key is affected.
        If objEditGroupAbbr.EditFlag = EEditFlag.Deleted Then
            Return DialogResult.OK
        End If

        If objEditGroupAbbr.WhatIsMySendGroup() = objOriginalGroupAbbr.WhatIsMySendGroup() Then
            Return DialogResult.OK
        End If

        Dim objMessageBox As New CMessageBox(objParameterInfo.MessageBoxTitle)
        ' If the user answers No, the method returns before any program key is touched, so the
        ' caller can back out of the edit.
        If objMessageBox.ShowYesNoMsg("Message_ComfirmChangeSendGroup") = DialogResult.No Then
            Return DialogResult.No
        End If

        For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey In objProgramKeyCollection
            With objProgramKey
                ' A key is deleted only when all of these hold: it is an entry or an error, it
                ' sends in GroupAbbr mode to this group number (compared as integers, so "01"
                ' equals "1"), and its send group differs from the group's new one. Or evaluates
                ' both flags, since it does not short-circuit.
                If (.IsEntry Or .IsError) AndAlso
                   .WhatIsMySendGroup() <> objEditGroupAbbr.WhatIsMySendGroup() AndAlso
                   .WhatIsMySendMode() = SendModeType.GroupAbbr AndAlso
                   CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(objEditGroupAbbr.GroupAbbrNo) Then
                    CProgramKey.DeleteProgramKey(objProgramKey)
                End If
            End With
        Next

        ' The list view is refreshed only after program keys have actually been considered for
        ' deletion, that is, on the Yes path.
        objParameterInfo.UpdateListViewByDeleteGroupAbbr()

        Return DialogResult.OK

    End Function

    '機能：グループabbrのデータをクリアする。
    Public Shared Sub DeleteGroupAbbr(ByVal objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr, _
                                      ByVal objProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection)

        With objGroupAbbr
            ' Appended and OnError entries were never stored, so they go back to NotRegistered,
            ' while Registered becomes Deleted. Entries already NotRegistered or Deleted keep
            ' their flag.
            Select Case .EditFlag
                Case EEditFlag.Appended, EEditFlag.OnError
                    .EditFlag = EEditFlag.NotRegistered

                Case EEditFlag.Registered
                    .EditFlag = EEditFlag.Deleted

                Case EEditFlag.OnError, EEditFlag.OnError
                    .EditFlag = EEditFlag.Deleted
            End Select

            ' The data is cleared and program key links are removed for every entry, whatever its
            ' flag.
            .SetDefault(False)
            CProgramKey.RemoveGroupAbbrData(objProgramKeyCollection, .GroupAbbrNo)

        End With


    End Sub

    '機能 :指定されたグループabbrナンバーがTSI設定のグループとリンクされているか返します。
    '引数 :[ByVal] objTsiSetting As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CTsi
    '引数 :[ByVal] objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr
    '戻り値:[Boolean] リンクあり if true . 
    Public Shared Function IsLinkToTsi(ByVal objTsiSetting As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CTsi, _
                                 ByVal objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean

        Dim blnIsLink As Boolean = False

        With objTsiSetting

            Dim intCnt As Integer
            Dim intChkCnt As Integer

            ' The main TsiList is searched first, and TsiConfiguration2 is searched only if no
            ' link was found here.
            For intCnt = 0 To .TsiList.Count - 1

                If .TsiList(intCnt).Destination = "GroupAbbr" Then
                    ' String.Equals compares ordinally, so "01" does not match "1" here, unlike
                    ' the CInt checks elsewhere in this class.
                    If .TsiList(intCnt).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) = True Then
                        blnIsLink = True
                        Exit For
                    End If
                ElseIf IsChkAbbr = True AndAlso .TsiList(intCnt).Destination = "Abbr" Then
                    For intChkCnt = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If .TsiList(intCnt).AbbrNo.Equals(objGroupAbbr.AbbrNoList(intChkCnt).ToString) = True Then
                            blnIsLink = True
                            ' This Exit For leaves only the inner abbr loop. The outer scan goes
                            ' on, but blnIsLink stays True, so the result is the same.
                            Exit For
                        End If
                    Next
                End If

            Next

            If blnIsLink = False Then
                With .TsiConfiguration2
                    For intCnt = 0 To .TsiList.Count - 1

                        If .TsiList(intCnt).Destination = "GroupAbbr" Then
                            If .TsiList(intCnt).GroupAbbrNo.Equals(objGroupAbbr.GroupAbbrNo) = True Then
                                blnIsLink = True
                                Exit For
                            End If
                        ElseIf IsChkAbbr = True AndAlso .TsiList(intCnt).Destination = "Abbr" Then
                            For intChkCnt = 0 To objGroupAbbr.AbbrNoList.Count - 1
                                If .TsiList(intCnt).AbbrNo.Equals(objGroupAbbr.AbbrNoList(intChkCnt).ToString) = True Then
                                    blnIsLink = True
                                    Exit For
                                End If
                            Next
                        End If

                    Next
                End With
            End If


        End With

        Return blnIsLink

    End Function

    '機能 :指定されたグループが転送設定のグループとリンクされているか返します。
    '引数 :[ByVal] objFaxForwarding As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CForwarding
    '引数 :[ByVal] objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr
    '戻り値:[Boolean] リンクあり if true . 
    Public Shared Function IsLinkToFaxForwarding(ByVal objFaxForwarding As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CForwarding, _
                                                 ByVal objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr, Optional ByVal IsChkAbbr As Boolean = False) As Boolean

        Dim blnIsLink As Boolean = False

        With objFaxForwarding

            ' A forwarding setting with no Condition, or with Condition "None", never counts as
            ' linked.
            If IsNothing(.Condition) = False AndAlso .Condition.Equals("None") = False Then
                If .Kind.Equals("Group") = True Then

                    If .TargetNo.Equals(objGroupAbbr.GroupAbbrNo) = True Then
                        blnIsLink = True
                    End If
                ElseIf IsChkAbbr = True AndAlso .Kind.Equals("Abbr") = True Then
                    For intChkCnt As Integer = 0 To objGroupAbbr.AbbrNoList.Count - 1
                        If .TargetNo.Equals(objGroupAbbr.AbbrNoList(intChkCnt).ToString) = True Then
                            blnIsLink = True
                            Exit For
                        End If
                    Next
                End If
            End If

        End With

        Return blnIsLink

    End Function

    Private Shared Function RemoveTsiGroupAbbr(ByVal sTargetNo As String, ByRef TsiList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CTsi _
                              ) As Boolean

        Dim blnRetStatus As Boolean = True
        Try
            Dim intCnt As Integer
            With TsiList
                For intCnt = 0 To .TsiList.Count - 1

                    ' Matching needs both the group number and the GroupAbbr destination, so
                    ' entries pointing at other destinations are left alone even when their
                    ' GroupAbbrNo is equal.
                    If .TsiList(intCnt).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(intCnt).Destination.Equals("GroupAbbr") Then
                        ' The entry is reset in place to the "None" destination, with numbers "1"
                        ' and an empty TSI text.
                        .TsiList(intCnt).Destination = "None"
                        .TsiList(intCnt).AbbrNo = "1"
                        .TsiList(intCnt).BoxNo = "1"
                        .TsiList(intCnt).GroupAbbrNo = "1"
                        .TsiList(intCnt).TsiInfo = ""
                    End If

                Next

                ' The second TSI configuration is reset by the same rule, so neither list keeps a
                ' link to the removed group.
                With .TsiConfiguration2
                    For intCnt = 0 To .TsiList.Count - 1

                        If .TsiList(intCnt).GroupAbbrNo.Equals(sTargetNo) AndAlso .TsiList(intCnt).Destination.Equals("GroupAbbr") Then
                            .TsiList(intCnt).Destination = "None"
                            .TsiList(intCnt).AbbrNo = "1"
                            .TsiList(intCnt).BoxNo = "1"
                            .TsiList(intCnt).GroupAbbrNo = "1"
                            .TsiList(intCnt).TsiInfo = ""
                        End If

                    Next
                End With

            End With

        Catch ex As Exception
            ' False means an exception stopped the reset partway, and entries changed before it
            ' keep their new values. The caller in RemoveAbbrData does not check this result.
            blnRetStatus = False
        End Try

        Return blnRetStatus

    End Function

    '-------------------------------------------------------------------------------
    ' 機能 : コレクションからグループNoの合致するグループAbbrを取得する。
    ' 引数 : [In ]
    ' 　   :     objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection : グループAbbrコレクション
    ' 　   : [In ]
    ' 　   : 　 nGroupNo As Integer　:グループNo
    ' 戻り値:取得できない場合 Nothing
    '-------------------------------------------------------------------------------
    Public Shared Function GetGroupAbbrFromNo(ByVal objGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbrCollection, _
                                              ByVal nGropNo As Integer) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr

        '------------------------------------------------------------------------------
        ' チェック対象を取得
        '-------------------------------------------------------------------------------
        For Each objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CGroupAbbr In objGroupAbbrCollection
            ' The group number string is converted to an integer, so "07" matches 7. The first
            ' match is returned, and a non-numeric number throws, because this loop has no
            ' handler.
            If CType(objGroupAbbr.GroupAbbrNo, Integer) = nGropNo Then
                Return objGroupAbbr
            End If
        Next
        ' Nothing is returned when no group has the number, including when the collection is
        ' empty.
        Return Nothing
    End Function

End Class

End Namespace
