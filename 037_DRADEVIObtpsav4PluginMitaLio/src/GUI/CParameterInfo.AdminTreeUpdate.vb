' Works out an edit-state flag for each admin function of a device, pushes Edited and OnError
' states up the tree to ancestor function nodes, then marks each visible node's text and hands the
' admin setting root's resulting flag back through the ByRef parameter. UpdateAdminNode fills the
' flags first, the propagation pass maps tree nodes back to flag indexes through NodeToIndex, and
' the power-management and IP-filter views refresh their sub-items last.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.CMitaLioTypes
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.WorkTreeNodeExtension
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace GUI
Partial Public Class CParameterInfo
    '￥ＡＤＤ　Ｓｔａｒｔ　シェア機能簡素化対応　2014/09/11
    '￥ＡＤＤ　Ｅｎｄ　シェア機能簡素化対応　2014/09/11
    '管理ツール

    ''' <summary>
    ''' 管理機能の状況を更新
    ''' </summary>
    Private Sub UpdateAdminTree(ByRef enmParentEditFlag As EEditFlag, ByVal objDevice As CDevice)
        ' One flag per entry of FunctionValueArray, so the same index addresses FunctionNodeArray
        ' and SetNodeText.
        Dim i_AdminFlag(UBound(FunctionValueArray)) As EEditFlag
        ' Must run before the loops below, which only read and escalate these flags.
        UpdateAdminNode(i_AdminFlag, objDevice)

        'フラグUIの反映
        Dim idx As Integer
        For idx = 0 To UBound(FunctionValueArray)
            ' Hidden functions pass no state to their ancestors.
            If Not i_AdminFlag(idx) = EEditFlag.Hide Then
                If FunctionNodeArray(idx) IsNot Nothing Then
                    Dim objParentNode As TreeNode
                    objParentNode = FunctionNodeArray(idx).Parent
                    ' Walks every ancestor up to the root; a tag NodeToIndex cannot map (-1) is
                    ' skipped but the walk continues above it.
                    While objParentNode IsNot Nothing
                        Dim iParentNodeIndex As Integer
                        iParentNodeIndex = NodeToIndex(objParentNode.Tag)   '親のインデックス
                        If Not iParentNodeIndex = -1 Then  '親が見つかったらそのフラグを反映する
                            ' States only escalate: a Normal parent takes Edited or OnError, an
                            ' Edited parent takes only OnError, and any other parent state is
                            ' kept. For example, a child at OnError with an Edited parent leaves
                            ' that parent at OnError.
                            If i_AdminFlag(iParentNodeIndex) = EEditFlag.Normal Then
                                Select Case i_AdminFlag(idx)
                                    Case EEditFlag.Edited
                                        i_AdminFlag(iParentNodeIndex) = EEditFlag.Edited
                                    Case EEditFlag.OnError
                                        i_AdminFlag(iParentNodeIndex) = EEditFlag.OnError
                                    Case Else
                                End Select
                            ElseIf i_AdminFlag(iParentNodeIndex) = EEditFlag.Edited Then
                                Select Case i_AdminFlag(idx)
                                    Case EEditFlag.Normal
                                    Case EEditFlag.OnError
                                        i_AdminFlag(iParentNodeIndex) = EEditFlag.OnError
                                    Case Else
                                End Select
                            Else

                            End If
                        End If
                        objParentNode = objParentNode.Parent     '親の親
                    End While
                End If
            End If
        Next

        '機能ノードにフラグに応じてマーク
        For idx = 0 To UBound(FunctionValueArray)
            ' Hidden nodes get no mark.
            If Not i_AdminFlag(idx) = EEditFlag.Hide Then
                Select Case i_AdminFlag(idx)
                    Case EEditFlag.Normal
                        SetNodeText(NodeType.Normal, idx)
                    Case EEditFlag.Edited
                        SetNodeText(NodeType.Edited, idx)
                    Case EEditFlag.OnError
                        SetNodeText(NodeType.OnError, idx)
                    Case Else
                End Select
            End If
        Next


        '管理機能が隠れたりして、ローカル情報の親が削除されることがあるので生成する
        enmParentEditFlag = i_AdminFlag(NodeToIndex(FunctionNodeArray(TreeItem_AdminSetting).Tag))

        ' Each view is refreshed only if it exists, cast to its concrete type to reach
        ' ReviewSubItem.
        If Not myAbstractMfpView(TreeItem_PowerManageRoot) Is Nothing Then
            CType(myAbstractMfpView(TreeItem_PowerManageRoot), MfpPawerManageInfo).ReviewSubItem()
        End If
        If Not myAbstractMfpView(TreeItem_IpFilterRoot) Is Nothing Then
            CType(myAbstractMfpView(TreeItem_IpFilterRoot), MfpIPFilteringInfo).ReviewSubItem()
        End If
    End Sub

End Class
End Namespace
