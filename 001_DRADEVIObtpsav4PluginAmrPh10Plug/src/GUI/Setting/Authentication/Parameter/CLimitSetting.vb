' Turns per-field comparisons between an edited settings object and a list copy into control-group
' state, then passes the same fields to each group's Move. CLimitSetting handles total, colour and
' black-and-white page limits plus a clear-counter flag, for either track or user data. Its
' Compare runs for every field, while Move is gated by two flags that both start False, so nothing
' moves until a caller sets them. CReferSetting does the same for a refer level combo, two enable
' checks and twenty group checkboxes. Its group loop runs only when both lists hold exactly twenty
' entries.
Namespace GUI.Setting.Authentication.Parameter

	''' <summary>
	'''   「Displayページ数上限設定」格納クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CLimitSetting

		''' <summary>
		''' Three limit groups. Compare and Move feed each one an on/off flag and a limit value for
		''' each side.
		''' </summary>
		Private myTotalLimit As New CLimitBox()
		Private myColorLimit As New CLimitBox()
		Private myBwLimit As New CLimitBox()
		''' <summary>
		''' The clear-counter values come from the blnEdit and blnList arguments, not from the
		''' settings objects.
		''' </summary>
		Private myClearCounterCheck As New CCheckBox()
		''' <summary>
		''' Both execute flags start False, so until a caller sets them each Move call returns
		''' without touching any group.
		''' </summary>
		Private myExecuteLimitSetting As Boolean = False
		Private myExecuteCounterSetting As Boolean = False

		''' <summary>
		'''   全てのコントロールグループが比較対象の値と同じであれば True、異なる場合は False を返す
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property Equals() As Boolean
			Get
				' Uses And rather than AndAlso, so all four Equals getters are evaluated. The
				' result is True only when none has seen a difference, and the two execute flags
				' take no part in it.
				Equals = (myTotalLimit.Equals _
						  And myColorLimit.Equals _
						  And myBwLimit.Equals _
						  And myClearCounterCheck.Equals _
						  )
			End Get
		End Property

		''' <summary>
		'''   [全印刷合計 上限値] テキストボックス・コントロールグループ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TotalLimit() As CLimitBox
			Get
				TotalLimit = myTotalLimit
			End Get
			Set(ByVal Value As CLimitBox)
				myTotalLimit = Value
			End Set
		End Property

		''' <summary>
		'''   [カラー印刷ページ数 上限値] テキストボックス・コントロールグループ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ColorLimit() As CLimitBox
			Get
				ColorLimit = myColorLimit
			End Get
			Set(ByVal Value As CLimitBox)
				myColorLimit = Value
			End Set
		End Property

		''' <summary>
		'''   [白黒印刷ページ数 上限値] テキストボックス・コントロールグループ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BwLimit() As CLimitBox
			Get
				BwLimit = myBwLimit
			End Get
			Set(ByVal Value As CLimitBox)
				myBwLimit = Value
			End Set
		End Property

		''' <summary>
		'''   [カウンタの初期化のチェック] チェックボックス・コントロールグループ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ClearCounterCheck() As CCheckBox
			Get
				ClearCounterCheck = myClearCounterCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myClearCounterCheck = Value
			End Set
		End Property
		''' <summary>
		'''   「Displayページ数上限設定」格納クラス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		'V5.0 追加（'V5.0 LimitEnable/Disable対応）
		Public Property ExecuteLimitSetting() As Boolean
			Get
				ExecuteLimitSetting = myExecuteLimitSetting
			End Get

			Set(ByVal Value As Boolean)
				myExecuteLimitSetting = Value
			End Set
		End Property
		''' <summary>
		'''   「Displayページ数上限設定」格納クラス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		'V5.0 追加（'V5.0 LimitEnable/Disable対応）
		Public Property ExecuteCounterSetting() As Boolean
			Get
				ExecuteCounterSetting = myExecuteCounterSetting
			End Get

			Set(ByVal Value As Boolean)
				myExecuteCounterSetting = Value
			End Set
		End Property
		''' <summary>
		'''   「Displayページ数上限設定」情報をロードする
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Compare(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
						   ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
						   ByRef blnEdit As Boolean, _
						   ByVal blnList As Boolean _
						   )

			' Compare ignores the execute flags, so comparison state is gathered even for groups
			' that Move will later skip. Each call pairs the edit side's IsLimitOn and Limit with
			' the list side's for the same counter.
			myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, _
								 objEdit.TotalPrint.Limit, _
								 objList.TotalPrint.IsLimitOn, _
								 objList.TotalPrint.Limit _
								 )

			myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, _
								 objEdit.ColorPrint.Limit, _
								 objList.ColorPrint.IsLimitOn, _
								 objList.ColorPrint.Limit _
								 )

			myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, _
							  objEdit.BwPrint.Limit, _
							  objList.BwPrint.IsLimitOn, _
							  objList.BwPrint.Limit _
							  )

			' blnEdit comes in ByRef from the caller, so if the checkbox group's Compare changes
			' it, the caller sees the change.
			myClearCounterCheck.Compare(blnEdit, _
										blnList _
										)

		End Sub

		''' <summary>
		'''   「Displayページ数上限設定」情報をロードする
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Compare(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, _
						   ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, _
						   ByRef blnEdit As Boolean, _
						   ByVal blnList As Boolean _
						   )

			' Same steps as the CTrackSetting overload, reading the same three counters from a
			' user setting instead.
			myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, _
								 objEdit.TotalPrint.Limit, _
								 objList.TotalPrint.IsLimitOn, _
								 objList.TotalPrint.Limit _
								 )

			myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, _
								 objEdit.ColorPrint.Limit, _
								 objList.ColorPrint.IsLimitOn, _
								 objList.ColorPrint.Limit _
								 )
			myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, _
							  objEdit.BwPrint.Limit, _
							  objList.BwPrint.IsLimitOn, _
							  objList.BwPrint.Limit _
							  )

			myClearCounterCheck.Compare(blnEdit, _
										blnList _
										)

		End Sub

		''' <summary>
		'''   「Displayページ数上限設定」情報を格納する
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Move(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
				ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
				 ByRef blnEdit As Boolean, _
				 ByRef blnList As Boolean)
			' Limits move only when ExecuteLimitSetting is True. For example, with it False and
			' ExecuteCounterSetting True, only the clear-counter pair is moved.
			If (myExecuteLimitSetting) Then
				myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, _
								  objEdit.TotalPrint.Limit, _
								  objList.TotalPrint.IsLimitOn, _
								  objList.TotalPrint.Limit _
								  )

				myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, _
								  objEdit.ColorPrint.Limit, _
								  objList.ColorPrint.IsLimitOn, _
								  objList.ColorPrint.Limit _
								  )

				myBwLimit.Move(objEdit.BwPrint.IsLimitOn, _
							   objEdit.BwPrint.Limit, _
							   objList.BwPrint.IsLimitOn, _
							   objList.BwPrint.Limit _
							   )
			End If
			' The counter flag is gated on its own, independent of the limit flag above.
			If (myExecuteCounterSetting) Then
				myClearCounterCheck.Move(blnEdit, _
										 blnList _
										 )
			End If
		End Sub

		''' <summary>
		'''   「Displayページ数上限設定」情報を格納する
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
		Public Sub Move(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, _
						ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, _
						ByRef blnEdit As Boolean, _
						ByRef blnList As Boolean)
			' Same gating as the CTrackSetting overload, applied to a user setting.
			If (myExecuteLimitSetting) Then
				myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, _
								  objEdit.TotalPrint.Limit, _
								  objList.TotalPrint.IsLimitOn, _
								  objList.TotalPrint.Limit _
								  )

				myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, _
								  objEdit.ColorPrint.Limit, _
								  objList.ColorPrint.IsLimitOn, _
								  objList.ColorPrint.Limit _
								  )
				myBwLimit.Move(objEdit.BwPrint.IsLimitOn, _
							   objEdit.BwPrint.Limit, _
							   objList.BwPrint.IsLimitOn, _
							   objList.BwPrint.Limit _
							   )

			End If
			' As in the track overload, the clear-counter move depends only on
			' ExecuteCounterSetting.
			If (myExecuteCounterSetting) Then
				myClearCounterCheck.Move(blnEdit, _
										   blnList _
										   )
			End If

		End Sub

	End Class

	''' <summary>
	'''   「ReferingLicense指定」情報格納クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CReferSetting

		''' <summary>
		''' Declared with upper bound 19, which gives twenty group slots indexed 0 to 19.
		''' </summary>
		Private myReferLevelCombo As CComboBox
		Private myReferGroupCheck(19) As CCheckBox
		Private myReferLevelEnabledCheck As CCheckBox
		Private myReferGroupEnabledCheck As CCheckBox

		''' <summary>
		''' Fills every slot so that Equals and the indexer never meet Nothing on a fresh instance.
		''' </summary>
		Public Sub New()
			myReferLevelCombo = New CComboBox()
			For i As Integer = 0 To UBound(myReferGroupCheck)
				myReferGroupCheck(i) = New CCheckBox()
			Next
			myReferLevelEnabledCheck = New CCheckBox()
			myReferGroupEnabledCheck = New CCheckBox()
		End Sub

		''' <summary>
		'''   全てのコントロールグループが比較対象の値と同じであれば True、異なる場合は False を返す
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property Equals() As Boolean
			Get
				' Returns False at the first mismatch, checking the level combo and both enable
				' checks before any group slot.
				If Not myReferLevelCombo.Equals Then Return False
				If Not myReferLevelEnabledCheck.Equals Then Return False
				If Not myReferGroupEnabledCheck.Equals Then Return False
				For i As Integer = 0 To UBound(myReferGroupCheck)
					If Not myReferGroupCheck(i).Equals Then
						Return False
					End If
				Next
				Return True
			End Get
		End Property

		''' <summary>
		'''   [ReferLevelCombo指定] コンボボックス・コントロールグループ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReferLevelCombo() As CComboBox
			Get
				ReferLevelCombo = myReferLevelCombo
			End Get
			Set(ByVal Value As CComboBox)
				myReferLevelCombo = Value
			End Set
		End Property

		''' <summary>
		'''   [ReferGroupCheck指定] チェックボックス・コントロールグループ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Default Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
			Get
				' intIndex must be within 0 to 19. Outside that range the array access throws
				' IndexOutOfRangeException.
				ReferGroupCheck = myReferGroupCheck(intIndex)
			End Get
			Set(ByVal Value As CCheckBox)
				' Storing Nothing in a slot makes a later Equals fail when it reaches that slot.
				myReferGroupCheck(intIndex) = Value
			End Set
		End Property

		''' <summary>
		'''   [ReferLevelCombo指定] ComboEnabledチェックボックス・コントロールグループ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReferLevelEnabledCheck() As CCheckBox
			Get
				ReferLevelEnabledCheck = myReferLevelEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myReferLevelEnabledCheck = Value
			End Set
		End Property

		''' <summary>
		'''   [ReferGroupCheck指定] CheckEnabledチェックボックス・コントロールグループ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReferGroupEnabledCheck() As CCheckBox
			Get
				ReferGroupEnabledCheck = myReferGroupEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myReferGroupEnabledCheck = Value
			End Set
		End Property

		''' <summary>
		'''   「ReferingLicense指定」情報をロードする
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
        Public Sub Compare(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CUserReferLicence, _
                        ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CUserReferLicence)
            ' The two enable checks and the level combo are compared first, whatever the list
            ' sizes are.
            myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, _
                                             objList.ReferLevelSetting.IsEnableReferLevel)
            myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, _
                                             objList.ReferGroupSetting.IsEnableReferGroup)
            myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, _
                                      objList.ReferLevelSetting.ReferLevel)
            Dim i As Integer
            ' Count - 1 must equal 19 on both sides, so each list needs exactly 20 entries. With
            ' 19 entries (18 ≠ 19) or 21 entries the whole loop is skipped and the group checks
            ' keep their earlier state. And evaluates both counts.
            If (objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) And _
                objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck)) Then
                For i = 0 To UBound(myReferGroupCheck)
                    ' Entries are matched by position, so slot i pairs the i-th edit entry with
                    ' the i-th list entry.
                    myReferGroupCheck(i).Compare(objEdit.ReferGroupSetting.ReferGroupList(i).IsEnable, _
                                                 objList.ReferGroupSetting.ReferGroupList(i).IsEnable)
                Next
            End If
        End Sub

		''' <summary>
		'''   「ReferingLicense指定」情報を格納する
		''' </summary>
		''' <param name="objEdit"></param>
		''' <param name="objList"></param>
		''' <remarks></remarks>
        Public Sub Move(ByRef objEdit As DataObjectV41.Device.UserAuth.Parameter.CUserReferLicence, _
                        ByVal objList As DataObjectV41.Device.UserAuth.Parameter.CUserReferLicence)
            ' Unlike CLimitSetting.Move, no execute flag gates these moves, so every call passes
            ' all fields on.
            myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, _
                                          objList.ReferLevelSetting.IsEnableReferLevel)
            myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, _
                                          objList.ReferGroupSetting.IsEnableReferGroup)
            myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, _
                                   objList.ReferLevelSetting.ReferLevel)
            Dim i As Integer
            ' Same 20-entry rule as Compare, so group slots skipped there are skipped here too.
            If (objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) And _
                objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck)) Then
                For i = 0 To UBound(myReferGroupCheck)
                    myReferGroupCheck(i).Move(objEdit.ReferGroupSetting.ReferGroupList(i).IsEnable, _
                                              objList.ReferGroupSetting.ReferGroupList(i).IsEnable)
                Next
            End If
        End Sub

	End Class

End Namespace
