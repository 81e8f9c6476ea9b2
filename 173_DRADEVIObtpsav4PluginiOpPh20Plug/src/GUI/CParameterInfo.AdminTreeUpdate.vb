' Works out an edit state for each administrator setting tree entry and shows it on the tree.
' UpdateAdminNode fills one flag per entry. Each entry's OnError or Edited state is then pushed up
' to its ancestors, and the node texts are set from the final flags. The admin root's flag goes
' back to the caller, and the power management and IP filtering views, when present, review their
' sub items.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace GUI
Partial Public Class CParameterInfo

	''' <summary>管理者設定のノードツリーを更新</summary>
	Private Sub UpdateAdminTree(ByRef enmParentEditFlag As CEnumDefine.EEditFlag, ByVal objDevice As CDevice)

		' One flag per entry, indexed like FunctionValueArray; UpdateAdminNode fills it before
		' anything reads it.
		Dim enmArray(UBound(Me.FunctionValueArray)) As CEnumDefine.EEditFlag
		Dim intIndex As Integer
		Dim objParentNode As Windows.Forms.TreeNode

		'管理者設定インデックス取得
		UpdateAdminNode(enmArray, objDevice)

		'管理者設定サブアイテム編集中の更新
		For intIndex = 0 To UBound(Me.FunctionValueArray) 'must be same area as above.

			' Deleted entries neither raise their ancestors nor get their text set.
			If (enmArray(intIndex) <> CEnumDefine.EEditFlag.Deleted) Then

				If (Me.FunctionNodeArray(intIndex) IsNot Nothing) Then

					objParentNode = FunctionNodeArray(intIndex).Parent

					' Each entry raises every ancestor directly, so the order of the outer loop
					' does not matter.
					Do Until (objParentNode Is Nothing)

						Dim intIndex1 As Integer

						intIndex1 = Me.NodeToIndex(CType(objParentNode.Tag, CiOpPh20PluginTypes.FunctionTreeNodeType))

						If (intIndex1 <> -1) Then

							' Flags only rise: Normal takes an Edited or OnError child, Edited
							' becomes OnError from an OnError child. For example, a Normal
							' grandparent of an Edited entry becomes Edited.
							Select Case enmArray(intIndex1)

								Case CEnumDefine.EEditFlag.OnError

								Case CEnumDefine.EEditFlag.Edited

									If (enmArray(intIndex) = CEnumDefine.EEditFlag.OnError) Then

										enmArray(intIndex1) = CEnumDefine.EEditFlag.OnError

									End If


								Case CEnumDefine.EEditFlag.Normal

									Select Case enmArray(intIndex)

										Case CEnumDefine.EEditFlag.OnError
											enmArray(intIndex1) = CEnumDefine.EEditFlag.OnError

										Case CEnumDefine.EEditFlag.Edited
											enmArray(intIndex1) = CEnumDefine.EEditFlag.Edited

									End Select

							End Select

						End If

						objParentNode = objParentNode.Parent
					Loop

				End If

			End If
		Next

		' Runs after all propagation, so each text shows the node's final flag.
		For intIndex = 0 To UBound(Me.FunctionValueArray) 'must be same area as above.

			If (enmArray(intIndex) <> CEnumDefine.EEditFlag.Deleted) Then

				Select Case enmArray(intIndex)

					Case CEnumDefine.EEditFlag.Normal
						SetNodeText(NodeType.Normal, intIndex)

					Case CEnumDefine.EEditFlag.Edited
						SetNodeText(NodeType.Edited, intIndex)

					Case CEnumDefine.EEditFlag.OnError
						SetNodeText(NodeType.OnError, intIndex)

				End Select

			End If

		Next

		' Hands the admin setting node's combined flag back through the ByRef parameter.
		enmParentEditFlag = enmArray(Me.NodeToIndex(CType(FunctionNodeArray(CParameterInfo.TreeItem_AdminSetting).Tag, CiOpPh20PluginTypes.FunctionTreeNodeType)))

		If (myAbstractMfpView(TreeItem_PowerManageRoot) IsNot Nothing) Then

			CType(myAbstractMfpView(TreeItem_PowerManageRoot), AdminSetting.MfpPawerManageInfo).ReviewSubItem()

		End If

		If (myAbstractMfpView(TreeItem_IpFilterRoot) IsNot Nothing) Then

			CType(myAbstractMfpView(TreeItem_IpFilterRoot), AdminSetting.Network.MfpIPFilteringInfo).ReviewSubItem()

		End If

	End Sub

End Class

End Namespace
