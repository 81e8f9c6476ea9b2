' Holds the edit-versus-list state for the limit and counter area and for the user refer area of
' the dialogs. CLimitSetting drives three CLimitBox objects (total, colour, mono) and one
' CCheckBox for counter clearing. Its Compare overloads pass each edit and list pair to these, its
' Equals combines their results, and its Move overloads copy edit values to the list side only for
' groups whose Execute flag is set. CReferSetting does the same for a level combo, two enable
' checks and twenty group checks, but compares or moves the groups only when both group lists hold
' exactly twenty entries. Compare must run over every item before Equals is read, and Move
' follows.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter

#Region " CLimitSettingクラス "
	''' <summary>
	''' TrackDialog/UserDialog用の操作状態管理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CLimitSetting

#Region " メンバー変数 "
		''' <summary>
		''' 総印刷数保持変数
		''' </summary>
		''' <remarks></remarks>
		Private myTotalLimit As New CLimitBox
		''' <summary>
		''' カラー印刷数保持変数
		''' </summary>
		''' <remarks></remarks>
		Private myColorLimit As New CLimitBox
		''' <summary>
		''' モノクロ印刷数保持変数
		''' </summary>
		''' <remarks></remarks>
		Private myBwLimit As New CLimitBox
		''' <summary>
		''' 総印刷制限操作状態保持変数
		''' </summary>
		''' <remarks></remarks>
		Private myExecuteLimitSetting As Boolean = False
		''' <summary>
		''' カウンタ-クリア操作状態保持変数
		''' </summary>
		''' <remarks></remarks>
		Private myExecuteCounterSetting As Boolean = False
		''' <summary>
		''' クリアカウンタ-チェックボックス状態保持クラス
		''' </summary>
		''' <remarks></remarks>
		Private myClearCounterCheck As New CCheckBox
#End Region

#Region " プロパティ(Public) "

		''' <summary>
		''' Equals属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property Equals() As Boolean
			Get
				' Uses non-short-circuit And, so every child Equals is read. The result is True
				' only when all four still report a match.
				Return myTotalLimit.Equals And myColorLimit.Equals And myBwLimit.Equals And myClearCounterCheck.Equals
			End Get
		End Property

		''' <summary>
		''' 総印刷数属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TotalLimit() As CLimitBox
			Get
				Return myTotalLimit
			End Get
			Set(ByVal value As CLimitBox)
				myTotalLimit = value
			End Set
		End Property

		''' <summary>
		''' カラー印刷数属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ColorLimit() As CLimitBox
			Get
				Return myColorLimit
			End Get
			Set(ByVal value As CLimitBox)
				myColorLimit = value
			End Set
		End Property

		''' <summary>
		''' モノクロ印刷数属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BwLimit() As CLimitBox
			Get
				Return myBwLimit
			End Get
			Set(ByVal value As CLimitBox)
				myBwLimit = value
			End Set
		End Property

		''' <summary>
		''' クリアカウンタ-チェックボックス属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ClearCounterCheck() As CCheckBox
			Get
				Return myClearCounterCheck
			End Get
			Set(ByVal value As CCheckBox)
				myClearCounterCheck = value
			End Set
		End Property

		''' <summary>
		''' 総印刷制限操作状態属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ExecuteLimitSetting() As Boolean
			Get
				Return myExecuteLimitSetting
			End Get
			Set(ByVal value As Boolean)
				myExecuteLimitSetting = value
			End Set
		End Property

		''' <summary>
		''' カウンタ-クリア操作状態属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ExecuteCounterSetting() As Boolean
			Get
				Return myExecuteCounterSetting
			End Get
			Set(ByVal value As Boolean)
				myExecuteCounterSetting = value
			End Set
		End Property
#End Region

#Region " 関数(Public) "
		''' <summary>
		''' CRegistSetting情報を比較する関数
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Compare(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)

			' Each limit is passed as its on/off flag and its limit value, with the edit side
			' first and the list side second. The CAuthUserSetting overload below does the same
			' thing field by field.
			myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
					   objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
			myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
								 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
			myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
							   objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
			' The clear-counter flag is not part of the setting objects, so it arrives as the
			' separate blnEdit and blnList pair.
			myClearCounterCheck.Compare(blnEdit, blnList)

		End Sub

		''' <summary>
		''' CRegistSetting情報を比較する関数
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Compare(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)

			myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
					   objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
			myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
								 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
			myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
							   objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
			myClearCounterCheck.Compare(blnEdit, blnList)
		End Sub

		''' <summary>
		''' チェック状態の属性をリスト側にも反映
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Move(ByRef objEdit As CTrackSetting, ByVal objList As CTrackSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)

			' ExecuteLimitSetting starts False, so until the dialog sets it the three limits are
			' left untouched on both sides, whatever their check states.
			If myExecuteLimitSetting Then
				myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
									   objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
				myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
									 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
				myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
								   objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
			End If

			' The counter flag is gated apart from the limits. Example: with ExecuteLimitSetting
			' True and ExecuteCounterSetting False, the three limits are moved and blnList is left
			' as passed.
			If myExecuteCounterSetting Then
				myClearCounterCheck.Move(blnEdit, blnList)
			End If

		End Sub

		''' <summary>
		''' チェック状態の属性をリスト側にも反映
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Move(ByRef objEdit As CAuthUserSetting, ByVal objList As CAuthUserSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)

			' The gating matches the CTrackSetting overload, so a new limit kind must be added to
			' both overloads to keep them in step.
			If myExecuteLimitSetting Then
				myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, _
									  objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
				myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, _
									 objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
				myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, _
								   objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
			End If

			If myExecuteCounterSetting Then
				myClearCounterCheck.Move(blnEdit, blnList)
			End If

		End Sub
#End Region

	End Class
#End Region

#Region " CReferSettingクラス "
	''' <summary>
	''' UserDialog用の操作状態管理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CReferSetting

#Region " メンバー変数 "
		''' <summary>
		''' 参照レベルコンボボックス状態保持クラス
		''' </summary>
		''' <remarks></remarks>
		Private myReferLevelCombo As New CComboBox
		''' <summary>
		''' 各参照グループチェックボックス状態保持クラス
		''' </summary>
		''' <remarks></remarks>
		Private myReferGroupCheck(19) As CCheckBox
		''' <summary>
		''' 参照レベル有効チェックボックス状態保持クラス
		''' </summary>
		''' <remarks></remarks>
		Private myReferLevelEnabledCheck As New CCheckBox
		''' <summary>
		''' 参照グループ有効チェックボックス状態保持クラス
		''' </summary>
		''' <remarks></remarks>
		Private myReferGroupEnabledCheck As New CCheckBox
#End Region

#Region " コンストラクタ "
		Public Sub New()
			' An array declared with bound 19 starts as twenty Nothing slots. Filling them here
			' lets Equals, Compare and Move use every element.
			Dim i As Integer
			'メンバー変数のインスタンス生成
			For i = 0 To UBound(myReferGroupCheck)
				myReferGroupCheck(i) = New CCheckBox
			Next
		End Sub
#End Region

#Region " プロパティ(Public) "
		''' <summary>
		''' Equals属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property Equals() As Boolean
			Get
				' Returns False at the first mismatching child, checking the level combo and the
				' two enable checks before groups 0 to 19 in order. It returns True only when none
				' of them differs.
				If Not myReferLevelCombo.Equals Then Return False
				If Not myReferLevelEnabledCheck.Equals Then Return False
				If Not myReferGroupEnabledCheck.Equals Then Return False

				Dim i As Integer
				For i = 0 To UBound(myReferGroupCheck)
					If Not myReferGroupCheck(i).Equals Then Return False
				Next

				Return True
			End Get
		End Property

		''' <summary>
		''' 参照レベルコンボボックス属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReferLevelCombo() As CComboBox
			Get
				Return myReferLevelCombo
			End Get
			Set(ByVal value As CComboBox)
				myReferLevelCombo = value
			End Set
		End Property

		''' <summary>
		''' 参照グループチェックボックス属性
		''' </summary>
		''' <param name="intIndex">チェックボックスの添付字 (0～19)</param>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Default Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
			Get
				' Valid indexes are 0 to 19; any other index raises IndexOutOfRangeException from
				' the array. The setter replaces the element itself, and Equals, Compare and Move
				' call members on every slot.
				Return myReferGroupCheck(intIndex)
			End Get
			Set(ByVal value As CCheckBox)
				myReferGroupCheck(intIndex) = value
			End Set
		End Property

		''' <summary>
		''' 参照レベル有効チェックボックス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReferLevelEnabledCheck() As CCheckBox
			Get
				Return myReferLevelEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myReferLevelEnabledCheck = value
			End Set
		End Property

		''' <summary>
		''' 参照グループ有効チェックボックス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReferGroupEnabledCheck() As CCheckBox
			Get
				Return myReferGroupEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myReferGroupEnabledCheck = value
			End Set
		End Property
#End Region

#Region " 関数(Public) "
		''' <summary>
		''' CRegistSetting情報を比較する関数
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Compare(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)

			' The two enable flags and the level are compared every time, whatever the sizes of
			' the group lists.
			myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
			myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)
			myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

			' Both lists must hold exactly twenty entries, meaning Count minus 1 equals the upper
			' bound 19; otherwise every group check keeps its earlier state. Example: counts 20
			' and 20 compare all twenty, while counts 20 and 16 skip the loop. Non-short-circuit
			' And reads both counts, so both lists must exist.
			If ((objEdit.ReferGroupSetting.ReferGroupList.Count - 1) = UBound(myReferGroupCheck)) And _
				((objList.ReferGroupSetting.ReferGroupList.Count - 1) = UBound(myReferGroupCheck)) Then
				Dim i As Integer
				For i = 0 To UBound(myReferGroupCheck)
					' Entry i of each list pairs with check state i, so the list order must match
					' the order of the group check boxes.
					myReferGroupCheck(i).Compare(objEdit.ReferGroupSetting.ReferGroupList(i).IsEnable, objList.ReferGroupSetting.ReferGroupList(i).IsEnable)
				Next
			End If
		End Sub

		''' <summary>
		''' チェック状態の属性をリスト側にも反映
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Move(ByRef objEdit As CUserReferLicence, ByVal objList As CUserReferLicence)

			' Unlike CLimitSetting.Move, no Execute flag gates this. Whether anything is copied
			' depends on each child's own Move.
			myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
			myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)
			myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)

			' The same size guard as Compare means a list of any other length is never partly
			' written.
			If ((objEdit.ReferGroupSetting.ReferGroupList.Count - 1) = UBound(myReferGroupCheck)) And _
				((objList.ReferGroupSetting.ReferGroupList.Count - 1) = UBound(myReferGroupCheck)) Then
				Dim i As Integer
				For i = 0 To UBound(myReferGroupCheck)
					myReferGroupCheck(i).Move(objEdit.ReferGroupSetting.ReferGroupList(i).IsEnable, objList.ReferGroupSetting.ReferGroupList(i).IsEnable)
				Next
			End If
		End Sub
#End Region
	End Class
#End Region

End Namespace
