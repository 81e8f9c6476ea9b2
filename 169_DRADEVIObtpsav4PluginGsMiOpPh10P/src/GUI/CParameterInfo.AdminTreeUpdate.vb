' Recomputes the edit state of each admin-settings tree node and pushes each child's state up to
' its ancestors. It then updates every node's display text and returns the admin-root state
' through the ByRef parameter. Finally it asks the open power-management and IP-filter views to
' recheck their sub-items.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.[Define]
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.PluginInterface

Namespace GUI
  Partial Public Class CParameterInfo

    Private Sub UpdateAdminTree(ByRef enmParentEditFlag As EEditFlag, ByVal objDevice As CDevice)

      Dim intLoop1 As Integer
      Dim intLoop2 As Integer

      Dim intWork As Integer
      Dim enmItemFlag() As EEditFlag
      Dim objParentNode As TreeNode

      ' One flag per FunctionValueArray entry, filled by UpdateAdminNode before propagation.
      ReDim enmItemFlag(UBound(FunctionValueArray))

      ' 追加/更新項目を設定する
      UpdateAdminNode(enmItemFlag, objDevice)

      ' Severity only rises when passed up to a parent: OnError beats Edited, which beats Normal.
      ' For example, a parent starting at Normal becomes Edited from an Edited child, then OnError
      ' from a later OnError child.
      For intLoop1 = 0 To (UBound(FunctionValueArray))
        If enmItemFlag(intLoop1) <> EEditFlag.Delete Then
          If (FunctionNodeArray(intLoop1) IsNot Nothing) Then
            objParentNode = FunctionNodeArray(intLoop1).Parent
            Do While objParentNode IsNot Nothing
              ' An ancestor whose tag maps to -1 is skipped, but the walk still continues to its
              ' own parent.
              intWork = NodeToIndex(CInt(objParentNode.Tag))

              If intWork <> -1 Then
                Select Case enmItemFlag(intWork)
                  Case EEditFlag.Edited
                    Select Case enmItemFlag(intLoop1)
                      Case EEditFlag.OnError
                        enmItemFlag(intWork) = EEditFlag.OnError
                    End Select

                  Case EEditFlag.Normal
                    Select Case enmItemFlag(intLoop1)
                      Case EEditFlag.OnError
                        enmItemFlag(intWork) = EEditFlag.OnError
                      Case EEditFlag.Edited
                        enmItemFlag(intWork) = EEditFlag.Edited
                    End Select

                  Case EEditFlag.OnError
                    ' Nop
                End Select
              End If

              objParentNode = objParentNode.Parent
            Loop

          End If
        End If
      Next intLoop1


      ' 変更点
      For intLoop2 = 0 To (UBound(FunctionValueArray))
        ' Items flagged Delete get no text update.
        If enmItemFlag(intLoop2) <> EEditFlag.Delete Then
          Select Case enmItemFlag(intLoop2)
            Case EEditFlag.Normal
              SetNodeText(NodeType.Normal, intLoop2)
            Case EEditFlag.Edited
              SetNodeText(NodeType.Edited, intLoop2)
            Case EEditFlag.OnError
              SetNodeText(NodeType.OnError, intLoop2)
          End Select
        End If
      Next intLoop2


      ' Read after propagation, so this reflects the worst state among the admin root's
      ' descendants.
      enmParentEditFlag = enmItemFlag(NodeToIndex(CInt(FunctionNodeArray(TreeItem_AdminSetting).Tag)))

      ' The recheck runs only for views that are currently created.
      If (myAbstractMfpView(TreeItem_PowerManageRoot) IsNot Nothing) Then
        'サブノードを再チェックする
        CType(myAbstractMfpView(TreeItem_PowerManageRoot), MdiChild.AdminSetting.MfpPawerManageInfo).ReviewSubItem()
      End If
      If (myAbstractMfpView(TreeItem_IpFilterRoot) IsNot Nothing) Then
        'サブノードを再チェックする
        CType(myAbstractMfpView(TreeItem_IpFilterRoot), MdiChild.AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem()
      End If

    End Sub

  End Class
End Namespace
