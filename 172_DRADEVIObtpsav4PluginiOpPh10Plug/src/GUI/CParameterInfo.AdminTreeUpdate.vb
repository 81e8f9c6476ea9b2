' Works out an edit state for each node of the administrator settings tree and shows it on the
' tree. Each node's own state is raised onto every ancestor, giving the precedence Unknown over
' Edited over NoChange. Each node's text is then set from its final state. The admin root's state
' is returned through the ByRef argument, and any open power management or IP filtering view is
' told to review its sub items.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.CiOpPh10PluginTypes
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild

Namespace GUI
    Partial Public Class CParameterInfo

#Region "フィールド定数定義"
        ' 管理者設定ツリーのポジション

#End Region


#Region "private 関数<UpdateAdminTree>"

        '-------------------------------------------------------------------------------
        '　機能：管理者設定ツリーの最新情報を反映する
        '　引数：[OUT]enmParentEditFlag：管理者設定ツリーの編集情報
        '　　　：[IN]objDevice：対象デバイス
        '　戻値：なし
        '　機能：
        '　備考：
        '-------------------------------------------------------------------------------
        Private Sub UpdateAdminTree(ByRef enmParentEditFlag As EEditFlag, ByVal objDevice As CDevice)
            Dim i As Integer
            Dim j As Integer
            Dim configTreeNode As TreeNode
            ' There is one slot per entry of FunctionValueArray, using the same indexes as
            ' FunctionNodeArray. UpdateAdminNode fills the slots before they are read.
            Dim enmEditFlagArray(UBound(Me.FunctionValueArray)) As EEditFlag

            ' ノードのみ色を設定
            UpdateAdminNode(enmEditFlagArray, objDevice)

            ' 作成したEditFlagを元に情報反映
            For i = 0 To UBound(FunctionValueArray) Step 1

                ' 編集情報に応じて処理を実行
                If (enmEditFlagArray(i) <> EEditFlag.NoExistData) AndAlso _
                    (FunctionNodeArray(i) IsNot Nothing) Then
                    configTreeNode = FunctionNodeArray(i).Parent
                    ' Each ancestor is compared with the child's own state, not with its parent's
                    ' updated state. So the result does not depend on the order in which the loop
                    ' visits nodes.
                    While Not (configTreeNode Is Nothing)
                        '上位ノード変更
                        j = NodeToIndex(CType(configTreeNode.Tag, FunctionTreeNodeType))
                        ' An ancestor that NodeToIndex maps to -1 is skipped, but the walk still
                        ' goes on to the nodes above it.
                        If j <> -1 Then
                            ' A parent only ever moves up the precedence. For example, a NoChange
                            ' parent with an Unknown child becomes Unknown. An Edited grandparent
                            ' of that child also becomes Unknown. A parent that is already
                            ' Unknown, or in any other state, is left as it is.
                            Select Case enmEditFlagArray(j)
                                Case EEditFlag.Unknown
                                Case EEditFlag.Edited
                                    Select Case enmEditFlagArray(i)
                                        Case EEditFlag.Unknown
                                            enmEditFlagArray(j) = EEditFlag.Unknown
                                        Case Else
                                    End Select
                                Case EEditFlag.NoChange
                                    Select Case enmEditFlagArray(i)
                                        Case EEditFlag.Unknown
                                            enmEditFlagArray(j) = EEditFlag.Unknown
                                        Case EEditFlag.Edited
                                            enmEditFlagArray(j) = EEditFlag.Edited
                                        Case Else
                                    End Select
                                Case Else
                            End Select
                        End If
                        configTreeNode = configTreeNode.Parent
                    End While
                End If
            Next

            For i = 0 To UBound(FunctionValueArray) Step 1

                ' NoExistData nodes keep their current text.
                Select Case enmEditFlagArray(i)
                    Case EEditFlag.NoExistData
                        '読込なし
                    Case EEditFlag.NoChange
                        '未変更
                        Me.SetNodeText(NodeType.Normal, i)
                    Case EEditFlag.Edited
                        '変更済
                        SetNodeText(NodeType.Edited, i)
                    Case EEditFlag.Unknown
                        '値不正
                        SetNodeText(NodeType.OnError, i)
                    Case Else
                        '何もしない
                End Select

            Next

            ' The caller gets the admin settings root's state after propagation, which sums up the
            ' whole tree.
            enmParentEditFlag = enmEditFlagArray(NodeToIndex(CType(FunctionNodeArray(TreeItem_AdminSetting).Tag, FunctionTreeNodeType)))

            ' 表示後の個別Mfpにも情報を反映する
            If (Me.myAbstractMfpView(TreeItem_PowerManageRoot)) IsNot Nothing Then
                CType(Me.myAbstractMfpView(TreeItem_PowerManageRoot), MdiChild.AdminSetting.MfpPawerManageInfo).ReviewSubItem()
            End If
            If (Me.myAbstractMfpView(TreeItem_IpFilterRoot)) IsNot Nothing Then
                CType(Me.myAbstractMfpView(TreeItem_IpFilterRoot), MdiChild.AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem()
            End If

        End Sub

#End Region

    End Class
End Namespace
