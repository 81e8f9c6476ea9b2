' Refreshes the admin-settings branch of the configuration tree and then decides whether the write
' button can be pressed. UpdateTree_Admin resets the update counter and runs UpdateAdminTree only
' when admin settings are marked for loading. It then derives the admin edited and error members
' from the admin root node's flag. UpdateAdminTree takes per-node flags from UpdateAdminNode,
' pushes child errors and edits up to every ancestor, sets each node's text from its final flag,
' and makes the power management and IP filtering views re-evaluate their sub-items.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine

Namespace GUI
Partial Public Class CParameterInfo

    '###################################################
    '# Definitions
    '###################################################

#Region "定数定義"
    '------------------------------------
    ' ツリーアイテム　インデックス
    '------------------------------------

#End Region '定数定義

#Region "データメンバー定義"

    ''画面表示要素 構成ツリー


#End Region 'データメンバー定義

#Region "ツリー(Admin)更新メソッド定義"
    Public Sub UpdateTree_Admin(ByVal objDevice As DataObjectV41.CDevice)
        ' Filled ByRef by UpdateAdminTree when admin settings are loaded, otherwise set to
        ' Original; either way it is the only input to IsAdminSettingEdited and
        ' IsAdminSettingError below.
        Dim enmEditFlagTreeItem As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        ClearUpdateCounter()
        If myDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AdminSetting).DoLoad = True Then
            ' 機能設定ロード
            UpdateAdminTree(enmEditFlagTreeItem, objDevice)
        Else
            ' Without loaded admin settings the tree is not refreshed and the admin part counts as
            ' unchanged, so it can neither block nor enable writing.
            enmEditFlagTreeItem = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Original
        End If

        '前Updateで設定された選択メニュー、キーボードアクセレータに基づきメニューの適用
        myFDeviceView.SetMenuEnabled()

        ' Both results are kept in members computed from the admin root's flag after propagation,
        ' so a child error anywhere under the admin root can surface here.
        myAdminSettingEdited = IsAdminSettingEdited(enmEditFlagTreeItem)
        myAdminSettingOnError = IsAdminSettingError(enmEditFlagTreeItem)

        '書込みボタン押下可否ロジック
        '書込みボタンを押下不可にする条件と、押下可能にする条件に従って押下可否を設定する。

        '書込みボタンを押下不可にする条件
        '条件	理由
        'Auth設定エラー	エラーデータがあると書込み開始できないため。
        'Address設定エラー	
        'Adminエラー	
        If IsAuthSettingError() = True OrElse _
       IsAddressSettingError() = True OrElse _
       myAdminSettingOnError = True Then
            ' Errors take precedence over edits: for example, edited auth settings with an admin
            ' error still leave the button disabled.
            SetEnabledWriteButton(False)

            '書込みボタンを押下可能にする条件
            '条件	理由
            'Auth設定変更あり	何かしらの書込み対象データがある場合
            'Address設定変更あり	
            'Admin設定変更あり	
        Else
            If IsAuthSettingEdited() = True OrElse _
               IsAddressSettingEdited() = True OrElse _
               myAdminSettingEdited = True Then
                SetEnabledWriteButton(True)
                '上記以外
            Else
                ' No errors and no edits means there is nothing to write.
                SetEnabledWriteButton(False)
            End If
        End If

    End Sub

    '------------------------------
    ' ツリー(Admin)更新メソッド定義
    '------------------------------
    Private Sub UpdateAdminTree(ByRef enmParentEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag, _
                                ByVal objDevice As DataObjectV41.CDevice)

        ' 各ノード状態
        Dim eTreeNodeInfoEditFlag(UBound(FunctionValueArray)) _
         As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        ' ノード状態更新＞ノード状態設定
        UpdateAdminNode(eTreeNodeInfoEditFlag, objDevice)
        ' エラー状態を考慮して編集状態を補正
        Dim nIndex As Integer
        Dim nParentIndex As Integer
        ' In the first pass, each supported node with a tree node climbs its whole ancestor chain.
        ' Every ancestor is compared with that starting node's own flag, not its direct parent's.
        ' Example: a child that is OnError under an Original parent and an Edited grandparent
        ' turns both ancestors into OnError.
        For nIndex = 0 To UBound(FunctionValueArray)
            If eTreeNodeInfoEditFlag(nIndex) _
               <> DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotSupport Then
                If Not FunctionNodeArray(nIndex) Is Nothing Then
                    Dim nodeTemp As TreeNode
                    ' 親子関係にあるノードに対して処理
                    nodeTemp = FunctionNodeArray(nIndex).Parent
                    Do Until nodeTemp Is Nothing
                        ' An ancestor whose tag maps to -1 has no flag slot and is skipped, but
                        ' the climb continues above it.
                        nParentIndex = NodeToIndex(CType(nodeTemp.Tag, CAmrPh10PluginTypes.FunctionTreeNodeType))
                        If nParentIndex <> -1 Then
                            ' An OnError parent stays as it is, and an Edited parent can only be
                            ' raised to OnError. An Original parent takes the child's OnError or
                            ' Edited. NotSupport or any other flag leaves the parent unchanged.
                            Select Case eTreeNodeInfoEditFlag(nParentIndex)
                                ' 親ノードが「設定マップ中にエラーあり」の場合、
                                ' その親ノードは評価の対象外とする
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                                    '処理なし
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edited
                                    ' 親が編集済の場合、子がエラーなら親もエラーとする
                                    Select Case eTreeNodeInfoEditFlag(nIndex)
                                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                                            eTreeNodeInfoEditFlag(nParentIndex) _
                                                = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError

                                            '処理なし
                                        Case Else
                                    End Select
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Original
                                    ' 子のエラー状態・編集状態を親に反映
                                    Select Case eTreeNodeInfoEditFlag(nIndex)
                                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                                            eTreeNodeInfoEditFlag(nParentIndex) _
                                                = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edited
                                            eTreeNodeInfoEditFlag(nParentIndex) _
                                                = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edited
                                        Case Else
                                    End Select
                                Case Else
                            End Select
                        End If
                        ' The walk ends once a node with no parent is reached.
                        nodeTemp = nodeTemp.Parent
                    Loop
                End If
            End If
        Next
        ' ノード状態表示
        For nIndex = 0 To UBound(FunctionValueArray)
            If eTreeNodeInfoEditFlag(nIndex) _
               <> DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotSupport Then
                Select Case eTreeNodeInfoEditFlag(nIndex)
                    Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Original
                        SetNodeText(NodeType.Normal, nIndex)
                    Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edited
                        SetNodeText(NodeType.Edited, nIndex)
                    Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                        SetNodeText(NodeType.OnError, nIndex)
                End Select
            End If
        Next

        ' The admin root's propagated flag is handed back ByRef to UpdateTree_Admin, which bases
        ' the write-button decision on it.
        enmParentEditFlag = eTreeNodeInfoEditFlag(NodeToIndex(FunctionNodeArray(TreeItem_AdminSetting).Tag))

        'ビュー(パワーマネージメント設定、IPフィルタリング設定)のサブ項目再評価
        Dim MfpPawerManageInfo As GUI.MdiChild.AdminSetting.MfpPawerManageInfo
        Dim MfpIPFilteringInfo As GUI.MdiChild.AdminSetting.Network.MfpIPFilteringInfo

        ' A view that has not been created is skipped. DirectCast throws if the stored view is not
        ' of the expected type.
        If myAbstractMfpView(TreeItem_PowerManageRoot) IsNot Nothing Then
            MfpPawerManageInfo = DirectCast(CObj(myAbstractMfpView(TreeItem_PowerManageRoot)), GUI.MdiChild.AdminSetting.MfpPawerManageInfo)
            MfpPawerManageInfo.ReviewSubItem()
        End If

        If myAbstractMfpView(TreeItem_IpFilterRoot) IsNot Nothing Then
            MfpIPFilteringInfo = DirectCast(CObj(myAbstractMfpView(TreeItem_IpFilterRoot)), GUI.MdiChild.AdminSetting.Network.MfpIPFilteringInfo)
            MfpIPFilteringInfo.ReviewSubItem()
        End If

    End Sub

#End Region '更新メソッド定義

End Class
End Namespace
