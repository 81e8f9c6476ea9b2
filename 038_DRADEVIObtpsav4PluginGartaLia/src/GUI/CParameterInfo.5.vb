Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI
    Partial Public Class CParameterInfo
        ''' <summary>
        ''' ツリーの更新（備品管理）
        ''' </summary>
        ''' <param name="objDevice">更新するMFP情報</param>
        ''' <remarks>削除可能か判断し、削除ボタン押下許可判断も行う</remarks>
        Public Sub UpdateTree(ByVal objDevice As CDevice, Optional ByVal blnUpdateTrackList As Boolean = False, Optional ByVal blnUpdateUserList As Boolean = False)
            ClearUpdateCounter()
            UpdateAuthTree(objDevice)
            UpdateAddressTree(objDevice)
            If myAbstractMfpView(EAddressSettingFunction.MFP_ADDRESSINFO) IsNot Nothing Then
                DirectCast(myAbstractMfpView(EAddressSettingFunction.MFP_ADDRESSINFO), MdiChild.AddressSetting.MfpAddressInfo).DispData() 'アドレス管理
            End If
            ' The track and user lists are redrawn only on request, but the address view is always
            ' redrawn.
            If blnUpdateTrackList = True Then
                If myAbstractMfpView(EAuthSettingFunction.MFP_TRACK_SETTING) IsNot Nothing Then
                    DirectCast(myAbstractMfpView(EAuthSettingFunction.MFP_TRACK_SETTING), MdiChild.AuthSetting.MfpTrackSetting).DispListView() 'ユーザー持ちカード管理
                End If
            End If
            If blnUpdateUserList = True Then
                If myAbstractMfpView(EAuthSettingFunction.MFP_USER_SETTING) IsNot Nothing Then
                    DirectCast(myAbstractMfpView(EAuthSettingFunction.MFP_USER_SETTING), MdiChild.AuthSetting.MfpUserSetting).DispListView() 'ユーザー管理
                End If
            End If
            Dim enmAdminEditFlag As EEditFlag
            ' When the admin settings are not loaded, the admin branch counts as Normal and adds
            ' neither an edit nor an error to the write-button decision.
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.REG_GET_ADMINSETTING).DoLoad Then
                UpdateAdminTree(enmAdminEditFlag, objDevice)
            Else
                '登録対象に指定がない場合は、本体設定を読み込んでいないので本体設定だけは何もしない
                enmAdminEditFlag = EEditFlag.NORMAL
            End If

            '削除・印刷メニュー設定
            myFDeviceView.SetMenuEnabled()
            ''書き込み可能か設定
            '本体設定がまだ読み込まれていないときは本体設定に編集を入れない（まだエラーが発生したか読み込んでみないとわからない）
            myAdminSettingEdited = IsAdminSettingEdited(enmAdminEditFlag)
            myAdminSettingOnError = IsAdminSettingError(enmAdminEditFlag)
            ' Errors are checked first, so any error in any branch disables writing even when
            ' there are edits.
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)
            ElseIf IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
                SetEnabledWriteButton(True)
            Else
                SetEnabledWriteButton(False)
            End If
        End Sub

        ''' <summary>
        ''' ツリーの更新（本体設定のみ）
        ''' </summary>
        ''' <param name="objDevice">更新するMFP情報</param>
        ''' <remarks>削除可能か判断し、削除ボタン押下許可判断も行う</remarks>
        Public Sub UpdateTree_Admin(ByVal objDevice As CDevice)
            ' Only the admin branch is refreshed here. The auth and address checks below use
            ' whatever state those branches report now.
            ClearUpdateCounter()

            Dim enmAdminEditFlag As EEditFlag
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.REG_GET_ADMINSETTING).DoLoad Then
                UpdateAdminTree(enmAdminEditFlag, objDevice)
            Else
                '登録対象に指定がない場合は、本体設定を読み込んでいないので本体設定だけは何もしない
                enmAdminEditFlag = EEditFlag.NORMAL
            End If

            '削除・印刷メニュー設定
            myFDeviceView.SetMenuEnabled()
            ''書き込み可能か設定
            '本体設定がまだ読み込まれていないときは本体設定に編集を入れない（まだエラーが発生したか読み込んでみないとわからない）
            myAdminSettingEdited = IsAdminSettingEdited(enmAdminEditFlag)
            myAdminSettingOnError = IsAdminSettingError(enmAdminEditFlag)
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)
            ElseIf IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
                SetEnabledWriteButton(True)
            Else
                SetEnabledWriteButton(False)
            End If
        End Sub

        ''' <summary>
        ''' 本体設定でノードを変更
        ''' </summary>
        ''' <param name="enmParentEditFlag"></param>
        ''' <param name="objDevice">更新するMFP情報</param>
        ''' <remarks></remarks>
        Private Sub UpdateAdminTree(ByRef enmParentEditFlag As EEditFlag, ByVal objDevice As CDevice)
            ' This holds one entry per FunctionValueArray slot, so the same index addresses a
            ' value, its node and its view.
            Dim myFunctionValueArray(UBound(FunctionValueArray)) As EEditFlag     '親子関係を表示に出すための一時変数
            UpdateAdminNode(myFunctionValueArray, objDevice)

            Dim i As Integer
            Dim j As Integer
            Dim tmpNode As TreeNode
            Dim intParentIndex As Integer
            For i = 0 To UBound(FunctionValueArray)
                If myFunctionValueArray(i) <> EEditFlag.NO_ITEM Then
                    If FunctionNodeArray(i) Is Nothing = False Then
                        tmpNode = FunctionNodeArray(i).Parent
                        ' Walks every ancestor up to the root, not only the direct parent, so a
                        ' deep edit or error marks the whole chain.
                        Do While tmpNode IsNot Nothing
                            intParentIndex = NodeToIndex(CType(tmpNode.Tag, CGartaLiaTypes.FunctionTreeNodeType))   '親来る
                            ' Ancestors with no entry in the value table give -1. They are
                            ' skipped, but the walk still goes on to their parents.
                            If intParentIndex <> -1 Then
                                Select Case myFunctionValueArray(intParentIndex)
                                    ' Precedence is OnError over Edited over Normal: an error
                                    ' parent never changes, an edited parent can only become an
                                    ' error, and a normal parent takes whatever its child has. For
                                    ' example, with one Edited child and one OnError child under a
                                    ' Normal parent, the parent ends up OnError whichever child is
                                    ' visited first.
                                    Case EEditFlag.OnError  '親がエラーなら何もしない
                                    Case EEditFlag.Edited   '読み込んだ後なら
                                        Select Case myFunctionValueArray(i)
                                            Case EEditFlag.OnError
                                                myFunctionValueArray(intParentIndex) = EEditFlag.OnError
                                        End Select
                                    Case EEditFlag.NORMAL 'まだ読み込んでいない場合
                                        Select Case myFunctionValueArray(i)
                                            Case EEditFlag.OnError  '子がエラーなら親もエラーとする
                                                myFunctionValueArray(intParentIndex) = EEditFlag.OnError
                                            Case EEditFlag.Edited  '子が編集なら親も編集とする
                                                myFunctionValueArray(intParentIndex) = EEditFlag.Edited
                                        End Select
                                End Select
                            End If
                            tmpNode = tmpNode.Parent
                        Loop
                    End If
                End If
            Next

            ' Node text is set only after all propagation is done, so each node shows its final
            ' state. NO_ITEM entries keep their text.
            For j = 0 To UBound(FunctionValueArray)
                If myFunctionValueArray(j) <> EEditFlag.NO_ITEM Then
                    Select Case myFunctionValueArray(j)
                        Case EEditFlag.NORMAL
                            SetNodeText(NodeType.Normal, j)
                        Case EEditFlag.Edited
                            SetNodeText(NodeType.Edited, j)
                        Case EEditFlag.OnError
                            SetNodeText(NodeType.OnError, j)
                    End Select
                End If
            Next
            ' Reads the admin-setting root's entry after propagation, so the caller gets the
            ' summary of the whole admin branch, not of one node.
            enmParentEditFlag = myFunctionValueArray(NodeToIndex(CType(FunctionNodeArray(TreeItem_AdminSetting).Tag, CGartaLiaTypes.FunctionTreeNodeType)))

            '本体設定全体が更新されたらマイプリンターもステータスが更新されているので再描画する
            If myAbstractMfpView(TreeItem_PowerManageRoot) IsNot Nothing Then
                DirectCast(myAbstractMfpView(TreeItem_PowerManageRoot), MdiChild.AdminSetting.MfpPawerManageInfo).ReviewSubItem()
            End If
            If myAbstractMfpView(TreeItem_IpFilterRoot) IsNot Nothing Then
                DirectCast(myAbstractMfpView(TreeItem_IpFilterRoot), MdiChild.AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem()
            End If
        End Sub

        '各デバイス最終表示時のデバイス管理情報
        '各デバイス最終表示時のノードビュー
        '各デバイス最終表示時のBCCViewのリスト

        '各デバイス最終表示時の編集済み判定（本体設定）
        '各デバイス最終表示時のエラーある判定（本体設定）

    End Class
End Namespace
