' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined, for CUserEditState alone: its device data is V6.1.3's (MfpData).
#If IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#End If

Namespace GUI.Setting.Authentication.Parameter
	
#If Not IT5PH42PLUGIN Then
	' (IT5Ph42 holds these classes in its CWindowInfo.vb.)
	''' <summary>
	''' Holds the compare and copy state for the reference level and the 20 reference groups of one
	''' multi-entry edit. Each sub-field keeps its own equality and check state.
	''' </summary>
	Public Class CReferSetting
		''' <summary>
		''' Created by its field initializer; the constructor creates the other check states, so
		''' every sub-field exists before Equals, Compare or Move is called.
		''' </summary>
		Private myReferLevelCombo As New CComboBox
		''' <summary>
		''' Upper bound 19 gives 20 group check states, indices 0 to 19; Compare and Move pair index
		''' i with item i of each ReferGroupList, so this bound must match the length those lists
		''' are expected to have.
		''' </summary>
		Private myReferGroupCheck(19) As CCheckBox
		Private myReferLevelEnabledCheck As CCheckBox
		Private myReferGroupEnabledCheck As CCheckBox
		
		''' <summary>
		''' Fills every group slot and both enabled checks so that Equals, Compare and Move can call
		''' into them without testing for Nothing.
		''' </summary>
		Public Sub New()
			Dim i As Integer
			
			For i = 0 To UBound(myReferGroupCheck)
				myReferGroupCheck(i) = New CCheckBox
			Next

			myReferLevelEnabledCheck = New CCheckBox
			myReferGroupEnabledCheck = New CCheckBox

		End Sub
		
#Region "プロパティ"
		''' <summary>
		''' True only when every sub-field reports equal. It returns False at the first sub-field
		''' that differs, checking the level combo, the two enabled checks, then the 20 groups in
		''' index order.
		''' </summary>
		Public ReadOnly Property Equals() As Boolean
			Get
				If Not myReferLevelCombo.Equals Then
					Return False
				End If
				
				If Not myReferLevelEnabledCheck.Equals Then
					Return False
				End If
				
				If Not myReferGroupEnabledCheck.Equals Then
					Return False
				End If
				
				Dim i As Integer
				For i = 0 To UBound(myReferGroupCheck)
					If Not myReferGroupCheck(i).Equals Then
						Return False
					End If
				Next
				
				Return True
			End Get
		End Property
		
		Public Property ReferLevelCombo() As CComboBox
			Get
				Return myReferLevelCombo
			End Get
			Set(ByVal Value As CComboBox)
				myReferLevelCombo = Value
			End Set
		End Property
		
		''' <summary>
		''' Default property, so callers can write state(i) for group i; an index outside 0 to 19
		''' raises IndexOutOfRangeException. Assigning Nothing to a slot makes Equals, Compare and
		''' Move fail on that slot.
		''' </summary>
		Default Public Property ReferGroupCheck(ByVal intIndex As Integer) As CCheckBox
			Get
				Return myReferGroupCheck(intIndex)
			End Get
			Set(ByVal Value As CCheckBox)
				myReferGroupCheck(intIndex) = Value
			End Set
		End Property
		
		Public Property ReferLevelEnabledCheck() As CCheckBox
			Get
				Return myReferLevelEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myReferLevelEnabledCheck = Value
			End Set
		End Property
		
		Public Property ReferGroupEnabledCheck() As CCheckBox
			Get
				Return myReferGroupEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myReferGroupEnabledCheck = Value
			End Set
		End Property
#End Region
		
#Region "外部メソッド"
		'--------------------------------------------------------------------------------
		' メソッド名　：　Compare
		' 機能　　　　：　チェックフラグによる各パラメータの値を変更する
		' 備考　　　　：　
		'--------------------------------------------------------------------------------
		Public Sub Compare(ByRef objEdit As MfpData.Device.UserAuth.Parameter.CUserReferLicence, ByVal objList As MfpData.Device.UserAuth.Parameter.CUserReferLicence)

			' Compare passes the edit-side value first and the list-side value second to each
			' sub-field, the same order CTextBox.Compare uses for its strings.
			Dim i As Integer
			
			myReferLevelEnabledCheck.Compare(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
			
			myReferGroupEnabledCheck.Compare(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)
			
			myReferLevelCombo.Compare(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)
			
			' The groups are compared only when both lists hold exactly 20 entries, that is Count
			' - 1 equals the upper bound 19. A list of 19 or 21 entries skips the whole loop and
			' leaves every group check state unchanged. And evaluates both counts; either mismatch
			' is enough to skip.
			If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) And objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) Then
				For i = 0 To UBound(myReferGroupCheck)
					myReferGroupCheck(i).Compare(objEdit.ReferGroupSetting.ReferGroupList.Item(i).IsEnable, objList.ReferGroupSetting.ReferGroupList.Item(i).IsEnable)
				Next
			End If
			
		End Sub
		
		'--------------------------------------------------------------------------------
		' メソッド名　：　Move
		' 機能　　　　：　チェックフラグによる各パラメータの値を変更する
		' 備考　　　　：　
		'--------------------------------------------------------------------------------
		Public Sub Move(ByRef objEdit As MfpData.Device.UserAuth.Parameter.CUserReferLicence, ByVal objList As MfpData.Device.UserAuth.Parameter.CUserReferLicence)

			' Move follows Compare's order but calls each sub-field's Move, which decides from its
			' own check state whether the edited value reaches the list entry.
			Dim i As Integer
			
			myReferLevelEnabledCheck.Move(objEdit.ReferLevelSetting.IsEnableReferLevel, objList.ReferLevelSetting.IsEnableReferLevel)
			
			myReferGroupEnabledCheck.Move(objEdit.ReferGroupSetting.IsEnableReferGroup, objList.ReferGroupSetting.IsEnableReferGroup)
			
			myReferLevelCombo.Move(objEdit.ReferLevelSetting.ReferLevel, objList.ReferLevelSetting.ReferLevel)
			
			' The same 20-entry guard as in Compare: with any other count no group value is moved,
			' while the level and enabled settings above are still moved.
			If objEdit.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) And objList.ReferGroupSetting.ReferGroupList.Count - 1 = UBound(myReferGroupCheck) Then
				For i = 0 To UBound(myReferGroupCheck)
					myReferGroupCheck(i).Move(objEdit.ReferGroupSetting.ReferGroupList.Item(i).IsEnable, objList.ReferGroupSetting.ReferGroupList.Item(i).IsEnable)
				Next
			End If
			
		End Sub
#End Region

	End Class

#End If

	''' <summary>
	''' Gathers one state object per editable field of a user entry. Each field starts as a new
	''' instance, so every getter returns a usable object before any setter is used. The class has
	''' no Equals, Compare or Move of its own, so callers drive each field's state directly.
	''' </summary>
	Public Class CUserEditState
		Private myPasswordText As New CTextBox
		Private myMailAddressText As New CTextBox
		Private myTrackCombo As New CComboBox
		Private myColorEnabledCheck As New CCheckBox
		Private myBwEnabledCheck As New CCheckBox
		Private myCopyEnabledCheck As New CCheckBox
		Private myScanEnabledCheck As New CCheckBox
		Private myFaxEnabledCheck As New CCheckBox
		Private myBoxEnabledCheck As New CCheckBox
		Private myPrintEnabledCheck As New CCheckBox
		Private myPrintSendEnabledCheck As New CCheckBox
		Private myColorSendEnabledCheck As New CCheckBox
		Private myScanToUSBEnabledCheck As New CCheckBox
		Private myAddressManualInputEnabledCheck As New CCheckBox
		''' <summary>
		''' Holds the compare and move state for the total, colour and black-and-white limits plus
		''' the clear-counter check.
		''' </summary>
		Private myLimitSetting As New CLimitSetting
		Private myBoxLimitSetting As New CBoxLimitSetting
        ''' <summary>
        ''' Holds the reference level and the 20 reference group states; in the IT5PH42PLUGIN build
        ''' this class comes from that plug-in's own source.
        ''' </summary>
        Private myReferSetting As New CReferSetting

#Region "プロパティ"
		Public Property PasswordText() As CTextBox
			Get
				Return myPasswordText
			End Get
			Set(ByVal Value As CTextBox)
				myPasswordText = Value
			End Set
		End Property
		
		Public Property MailAddressText() As CTextBox
			Get
				Return myMailAddressText
			End Get
			Set(ByVal Value As CTextBox)
				myMailAddressText = Value
			End Set
		End Property
		
		Public Property TrackCombo() As CComboBox
			Get
				Return myTrackCombo
			End Get
			Set(ByVal Value As CComboBox)
				myTrackCombo = Value
			End Set
		End Property
		
		Public Property ColorEnabledCheck() As CCheckBox
			Get
				Return myColorEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myColorEnabledCheck = Value
			End Set
		End Property
		
		Public Property BwEnabledCheck() As CCheckBox
			Get
				Return myBwEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myBwEnabledCheck = Value
			End Set
		End Property
		
		Public Property CopyEnabledCheck() As CCheckBox
			Get
				Return myCopyEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myCopyEnabledCheck = Value
			End Set
		End Property
		
		Public Property ScanEnabledCheck() As CCheckBox
			Get
				Return myScanEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myScanEnabledCheck = Value
			End Set
		End Property
		Public Property FaxEnabledCheck() As CCheckBox
			Get
				Return myFaxEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myFaxEnabledCheck = value
			End Set
		End Property
		Public Property BoxEnabledCheck() As CCheckBox
			Get
				Return myBoxEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myBoxEnabledCheck = value
			End Set
		End Property
		
		Public Property PrintEnabledCheck() As CCheckBox
			Get
				Return myPrintEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myPrintEnabledCheck = Value
			End Set
		End Property
		
		Public Property PrintSendEnabledCheck() As CCheckBox
			Get
				Return myPrintSendEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myPrintSendEnabledCheck = Value
			End Set
		End Property
		
		Public Property ColorSendEnabledCheck() As CCheckBox
			Get
				Return myColorSendEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myColorSendEnabledCheck = Value
			End Set
		End Property
		
		Public Property ScanToUSBEnabledCheck() As CCheckBox
			Get
				Return myScanToUSBEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myScanToUSBEnabledCheck = Value
			End Set
		End Property
		
		Public Property AddressManualInputEnabledCheck() As CCheckBox
			Get
				Return myAddressManualInputEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myAddressManualInputEnabledCheck = Value
			End Set
		End Property
		
		Public Property LimitSetting() As CLimitSetting
			Get
				Return myLimitSetting
			End Get
			Set(ByVal Value As CLimitSetting)
				myLimitSetting = Value
			End Set
		End Property
		
		Public Property BoxLimitSetting() As CBoxLimitSetting
			Get
				Return myBoxLimitSetting
			End Get
			Set(ByVal Value As CBoxLimitSetting)
				myBoxLimitSetting = Value
			End Set
		End Property
		
		Public Property ReferSetting() As CReferSetting
			Get
				Return myReferSetting
			End Get
			Set(ByVal Value As CReferSetting)
				myReferSetting = Value
			End Set
		End Property
#End Region

	End Class
	
#If Not IT5PH42PLUGIN Then
	' (IT5Ph42 holds these classes in its CWindowInfo.vb.)
	''' <summary>
	''' This is the same idea as CUserEditState, reduced to the fields a track entry carries.
	''' </summary>
	Public Class CTrackEditState
		''' <summary>
		''' Each field starts as a new instance, as in CUserEditState, so getters never return
		''' Nothing unless a setter assigned it.
		''' </summary>
		Private myPasswordText As New CTextBox
		Private myTrackInfoText As New CTextBox
		Private myColorEnabledCheck As New CCheckBox
		Private myBwEnabledCheck As New CCheckBox
		Private myColorSendEnabledCheck As New CCheckBox
		Private myLimitSetting As New CLimitSetting
		Private myBoxLimitSetting As New CBoxLimitSetting

#Region "プロパティ"
		Public Property PasswordText() As CTextBox
			Get
				Return myPasswordText
			End Get
			Set(ByVal Value As CTextBox)
				myPasswordText = Value
			End Set
		End Property
		
		Public Property TrackInfoText() As CTextBox
			Get
				Return myTrackInfoText
			End Get
			Set(ByVal Value As CTextBox)
				myTrackInfoText = Value
			End Set
		End Property
		
		Public Property ColorEnabledCheck() As CCheckBox
			Get
				Return myColorEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myColorEnabledCheck = Value
			End Set
		End Property
		
		Public Property BwEnabledCheck() As CCheckBox
			Get
				Return myBwEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myBwEnabledCheck = Value
			End Set
		End Property
		
		Public Property ColorSendEnabledCheck() As CCheckBox
			Get
				Return myColorSendEnabledCheck
			End Get
			Set(ByVal Value As CCheckBox)
				myColorSendEnabledCheck = Value
			End Set
		End Property
		
		Public Property LimitSetting() As CLimitSetting
			Get
				Return myLimitSetting
			End Get
			Set(ByVal Value As CLimitSetting)
				myLimitSetting = Value
			End Set
		End Property
		
		Public Property BoxLimitSetting() As CBoxLimitSetting
			Get
				Return myBoxLimitSetting
			End Get
			Set(ByVal Value As CBoxLimitSetting)
				myBoxLimitSetting = Value
			End Set
		End Property
#End Region

	End Class
	
	''' <summary>
	''' Tracks one text field across several entries. Equals starts True and becomes False once
	''' Compare meets a differing value. CheckState decides whether Move writes the edited text
	''' back.
	''' </summary>
	Public Class CTextBox
		''' <summary>
		''' Unchecked by default, so Move writes nothing until the caller sets the state to Checked.
		''' </summary>
		Private myCheckState As CheckState = CheckState.Unchecked
		''' <summary>
		''' True means no mismatch has been seen yet. Only the setter can turn it back to True, so
		''' reusing an instance for a new comparison needs it reset first.
		''' </summary>
		Private myEquals As Boolean = True
		
#Region "プロパティ"
		
		Public Property CheckState() As CheckState
			Get
				Return myCheckState
			End Get
			Set(ByVal Value As CheckState)
				myCheckState = Value
			End Set
		End Property
		
		Public Property Equals() As Boolean
			Get
				Return myEquals
			End Get
			Set(ByVal Value As Boolean)
				myEquals = Value
			End Set
		End Property
		
		''' <summary>
		''' Returns the same flag as Equals: the text is enabled only while all compared values have
		''' matched.
		''' </summary>
		Public ReadOnly Property Enabled() As Boolean
			Get
				Return myEquals
			End Get
		End Property
#End Region
		
#Region "外部メソッド"
		'--------------------------------------------------------------------------------
		' メソッド名　：　Compare
		' 機能　　　　：　チェックフラグによる各パラメータの値を変更する
		' 備考　　　　：　
		'--------------------------------------------------------------------------------
		Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
			
			' After the first mismatch further calls do nothing, so strEdit stays empty however
			' many entries follow. For example, with edit "abc" and list values "abc" then "xyz",
			' the first call changes nothing; the second sets strEdit to "" and myEquals to False;
			' a third call with "abc" is skipped.
			If myEquals Then
				If strList <> strEdit Then
					' The caller's variable is cleared because strEdit is ByRef. When a property
					' is passed, VB copies the result back into that property after the call.
					strEdit = ""
					myEquals = False
				End If
			End If
			
		End Sub
		
		'--------------------------------------------------------------------------------
		' メソッド名　：　Move
		' 機能　　　　：　チェックフラグによる各パラメータの値を変更する
		' 備考　　　　：　
		'--------------------------------------------------------------------------------
		Public Sub Move(ByRef strEdit As String, ByRef strList As String)
			
			' Only Checked writes; Unchecked and Indeterminate leave strList unchanged. strList is
			' ByRef, so the caller's variable, or a property passed as the argument, receives the
			' edited text.
			If myCheckState = CheckState.Checked Then
				strList = strEdit
			End If
			
		End Sub
#End Region

	End Class
	
	''' <summary>
	''' Combines three limit states and a clear-counter check. Compare always records equality for
	''' all of them, while Move applies the limits and the counter only when their Execute flags are
	''' set.
	''' </summary>
	Public Class CLimitSetting
		Private myTotalLimit As New CLimitBox
		Private myColorLimit As New CLimitBox
		Private myBwLimit As New CLimitBox
        Private myClearCounterCheck As New CCheckBox
		''' <summary>
		''' Both flags default to False, so Move writes nothing until the caller turns them on;
		''' Compare does not read them.
		''' </summary>
		Private myExecuteLimitSetting As Boolean = False
		Private myExecuteCounterSetting As Boolean = False
		
#Region "プロパティ"
		
		Public ReadOnly Property Equals() As Boolean
			Get
                ' And rather than AndAlso, so all four Equals properties are read; the result is
                ' True only if all four are True.
                Return (myTotalLimit.Equals And myColorLimit.Equals And myBwLimit.Equals And _
                        myClearCounterCheck.Equals)
			End Get
		End Property
		
		Public Property TotalLimit() As CLimitBox
			Get
				Return myTotalLimit
			End Get
			Set(ByVal Value As CLimitBox)
				myTotalLimit = Value
			End Set
		End Property
		
		Public Property ColorLimit() As CLimitBox
			Get
				Return myColorLimit
			End Get
			Set(ByVal Value As CLimitBox)
				myColorLimit = Value
			End Set
		End Property
		
		Public Property BwLimit() As CLimitBox
			Get
				Return myBwLimit
			End Get
			Set(ByVal Value As CLimitBox)
				myBwLimit = Value
			End Set
		End Property

        Public Property ClearCounterCheck() As CCheckBox
            Get
                Return myClearCounterCheck
            End Get
            Set(ByVal Value As CCheckBox)
                myClearCounterCheck = Value
            End Set
        End Property
		
		Public Property ExecuteLimitSetting() As Boolean
			Get
				Return myExecuteLimitSetting
			End Get
			Set(ByVal Value As Boolean)
				myExecuteLimitSetting = Value
			End Set
		End Property
		
		Public Property ExecuteCounterSetting() As Boolean
			Get
				Return myExecuteCounterSetting
			End Get
			Set(ByVal Value As Boolean)
				myExecuteCounterSetting = Value
			End Set
		End Property
#End Region
		
#Region "外部メソッド"
		'--------------------------------------------------------------------------------
		' メソッド名　：　Compare
		' 機能　　　　：　チェックフラグによる各パラメータの値を変更する
		' 備考　　　　：　
		'--------------------------------------------------------------------------------
		Public Sub Compare(ByRef objEdit As MfpData.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As MfpData.Device.UserAuth.Parameter.CTrackSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)
			
			' Each limit is passed as its on/off flag and its limit value, edit side first. The
			' clear-counter values come from the caller's own booleans, not from objEdit or
			' objList.
			myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
			
			myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
			
			myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
			
            myClearCounterCheck.Compare(blnEdit, blnList)

		End Sub
		
		'--------------------------------------------------------------------------------
		' メソッド名　：　Compare
		' 機能　　　　：　チェックフラグによる各パラメータの値を変更する
		' 備考　　　　：　
		'--------------------------------------------------------------------------------
		Public Sub Compare(ByRef objEdit As MfpData.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As MfpData.Device.UserAuth.Parameter.CAuthUserSetting, ByRef blnEdit As Boolean, ByVal blnList As Boolean)
			
			' Same steps as the CTrackSetting overload, applied to a user entry's TotalPrint,
			' ColorPrint and BwPrint.
			myTotalLimit.Compare(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
			
			myColorLimit.Compare(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
			
			myBwLimit.Compare(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
			
            myClearCounterCheck.Compare(blnEdit, blnList)
			
		End Sub
		
		'--------------------------------------------------------------------------------
		' メソッド名　：　Move
		' 機能　　　　：　チェックフラグによる各パラメータの値を変更する
		' 備考　　　　：　
		'--------------------------------------------------------------------------------
		Public Sub Move(ByRef objEdit As MfpData.Device.UserAuth.Parameter.CTrackSetting, ByVal objList As MfpData.Device.UserAuth.Parameter.CTrackSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)
			
			' The three limits are written only when ExecuteLimitSetting is True. The
			' clear-counter check is gated separately below, so a caller can apply limits without
			' touching the counter, or the reverse.
			If myExecuteLimitSetting Then
				myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
				
				myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
				
				myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
				
			End If
			If myExecuteCounterSetting Then
	            ' blnList is ByRef here, unlike in Compare, so the counter check's Move can write
	            ' into the caller's variable.
	            myClearCounterCheck.Move(blnEdit, blnList)

			End If
			
		End Sub
		
		'--------------------------------------------------------------------------------
		' メソッド名　：　Move
		' 機能　　　　：　チェックフラグによる各パラメータの値を変更する
		' 備考　　　　：　
		'--------------------------------------------------------------------------------
		Public Sub Move(ByRef objEdit As MfpData.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objList As MfpData.Device.UserAuth.Parameter.CAuthUserSetting, ByRef blnEdit As Boolean, ByRef blnList As Boolean)
			
			' The same independent gating as the CTrackSetting overload: limits follow
			' ExecuteLimitSetting and the counter follows ExecuteCounterSetting.
			If myExecuteLimitSetting Then
				myTotalLimit.Move(objEdit.TotalPrint.IsLimitOn, objEdit.TotalPrint.Limit, objList.TotalPrint.IsLimitOn, objList.TotalPrint.Limit)
				
				myColorLimit.Move(objEdit.ColorPrint.IsLimitOn, objEdit.ColorPrint.Limit, objList.ColorPrint.IsLimitOn, objList.ColorPrint.Limit)
				
				myBwLimit.Move(objEdit.BwPrint.IsLimitOn, objEdit.BwPrint.Limit, objList.BwPrint.IsLimitOn, objList.BwPrint.Limit)
				
			End If
			If myExecuteCounterSetting Then
                ' Runs only when ExecuteCounterSetting is True; otherwise blnList keeps its value
                ' even when the limits were moved.
                myClearCounterCheck.Move(blnEdit, blnList)

			End If
		End Sub
#End Region

	End Class

#End If

End Namespace
