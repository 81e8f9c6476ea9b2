' Tracks, for the track and user edit dialogs, whether each edited value still matches its list
' value and whether it should be written back. CTextBox holds the state of one text field. Its
' Compare is called with each pair of edit and list values; at the first mismatch it blanks the
' edit string and latches Equals to False. Its Move later copies the edit string into the list
' string, but only when CheckState is Checked. CTrackEditState and CUserEditState hold one state
' object per dialog control, plus the limit, box limit and (for users) refer state objects. All
' Compare calls must run before Equals or Enabled is read, and Move is applied after that.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter

#Region " TextBoxの状態 "
	''' <summary>
	''' TextBoxの状態クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CTextBox

#Region " プロパティ(Public) "
		''' <summary>
		''' チェック状況 (TextBoxのCheckState)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CheckState() As Windows.Forms.CheckState
			Get
				Return myCheckState
			End Get
			Set(ByVal value As Windows.Forms.CheckState)
				myCheckState = value
			End Set
		End Property
		''' <summary>
		''' Starts Unchecked, so Move on a new CTextBox leaves the list string alone until the
		''' dialog sets CheckState to Checked.
		''' </summary>
		Private myCheckState As Windows.Forms.CheckState = Windows.Forms.CheckState.Unchecked

		''' <summary>
		''' 比較状況
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Equals() As Boolean
			Get
				Return myEquals
			End Get
			Set(ByVal value As Boolean)
				myEquals = value
			End Set
		End Property
		''' <summary>
		''' Starts True and Compare only ever sets it to False. Starting a fresh comparison needs a
		''' new CTextBox or an explicit assignment of True.
		''' </summary>
		Private myEquals As Boolean = True

		''' <summary>
		''' Enable属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property Enabled() As Boolean
			Get
				' Returns the same flag as Equals, so it reads True exactly while every compared
				' edit and list pair has matched.
				Return myEquals
			End Get
		End Property
#End Region

#Region " 関数(Public) "
		''' <summary>
		''' 値を比較する関数
		''' </summary>
		''' <param name="strEdit"></param>
		''' <param name="strList"></param>
		''' <remarks></remarks>
		Public Sub Compare(ByRef strEdit As String, ByVal strList As String)

			' The inequality test runs only while Equals is still True, so later calls leave
			' strEdit alone. Example: ("abc","abc") keeps Equals True and strEdit "abc". Then
			' ("abc","xyz") empties strEdit and sets Equals False. A third call with ("abc","qqq")
			' changes nothing.
			If myEquals = True AndAlso strList <> strEdit Then
				' strEdit is ByRef, so the caller's own variable is blanked here. Once the values
				' differ, no single one of them is left standing for the group.
				strEdit = ""
				myEquals = False
			End If

		End Sub

		''' <summary>
		''' チェック状態の値をリスト側にも反映
		''' </summary>
		''' <param name="strEdit"></param>
		''' <param name="strList"></param>
		''' <remarks></remarks>
		Public Sub Move(ByRef strEdit As String, ByRef strList As String)

			' Only Checked copies the value. Unchecked and Indeterminate leave strList as it was,
			' and strEdit itself is never written here.
			If myCheckState = Windows.Forms.CheckState.Checked Then
				strList = strEdit
			End If

		End Sub
#End Region

	End Class
#End Region

#Region " TrackDialogの操作状態管理 "
	''' <summary>
	''' TrackDialogの操作状態管理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrackEditState

#Region " プロパティ(Public) "
		''' <summary>
		''' パスワードのテキストボックス状態
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PasswordText() As CTextBox
			Get
				Return myPasswordText
			End Get
			Set(ByVal value As CTextBox)
				myPasswordText = value
			End Set
		End Property
		''' <summary>
		''' Each state object is created together with its owner, so this property returns Nothing
		''' only if a caller assigns Nothing through the setter.
		''' </summary>
		Private myPasswordText As CTextBox = New CTextBox

		''' <summary>
		''' トラック情報のテキストボックス状態
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TrackInfoText() As CTextBox
			Get
				Return myTrackInfoText
			End Get
			Set(ByVal value As CTextBox)
				myTrackInfoText = value
			End Set
		End Property
		''' <summary>
		''' Password and track info are separate CTextBox instances, so a mismatch in one does not
		''' clear or latch the other.
		''' </summary>
		Private myTrackInfoText As CTextBox = New CTextBox

		''' <summary>
		''' カラー印刷許可 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ColorEnabledCheck() As CCheckBox
			Get
				Return myColorEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myColorEnabledCheck = value
			End Set
		End Property
		''' <summary>
		''' The colour, mono and colour-send check states are independent objects. Comparing or
		''' moving one has no effect on the others.
		''' </summary>
		Private myColorEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' モノクロ印刷許可 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BwEnabledCheck() As CCheckBox
			Get
				Return myBwEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myBwEnabledCheck = value
			End Set
		End Property
		Private myBwEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' カラー送信 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ColorSendEnabledCheck() As CCheckBox
			Get
				Return myColorSendEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myColorSendEnabledCheck = value
			End Set
		End Property
		Private myColorSendEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' 制限値操作状態クラス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LimitSetting() As CLimitSetting
			Get
				Return myLimitSetting
			End Get
			Set(ByVal value As CLimitSetting)
				myLimitSetting = value
			End Set
		End Property
		''' <summary>
		''' CLimitSetting.Move copies nothing unless its ExecuteLimitSetting or
		''' ExecuteCounterSetting flag is set. The caller must set those flags on this object before
		''' calling Move through it.
		''' </summary>
		Private myLimitSetting As CLimitSetting = New CLimitSetting

		''' <summary>
		''' BOX毎制限値操作状態クラス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxLimitSetting() As CBoxLimitSetting
			Get
				Return myBoxLimitSetting
			End Get
			Set(ByVal value As CBoxLimitSetting)
				myBoxLimitSetting = value
			End Set
		End Property
		Private myBoxLimitSetting As CBoxLimitSetting = New CBoxLimitSetting
#End Region

	End Class
#End Region

#Region " UserDialogの操作状態管理 "
	''' <summary>
	''' UserDialogの操作状態管理クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CUserEditState

#Region " プロパティ(Public) "
		''' <summary>
		''' パスワードのテキストボックス状態
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PasswordText() As CTextBox
			Get
				Return myPasswordText
			End Get
			Set(ByVal value As CTextBox)
				myPasswordText = value
			End Set
		End Property
		''' <summary>
		''' Repeats the password and check entries of CTrackEditState, but the two classes share no
		''' base type. A change to one class is not seen by the other.
		''' </summary>
		Private myPasswordText As CTextBox = New CTextBox

		''' <summary>
		''' メールアドレスのテキストボックス状態
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MailAddressText() As CTextBox
			Get
				Return myMailAddressText
			End Get
			Set(ByVal value As CTextBox)
				myMailAddressText = value
			End Set
		End Property
		''' <summary>
		''' The mail address follows the same CTextBox rules: it is blanked on the first mismatch
		''' and copied to the list only when Checked.
		''' </summary>
		Private myMailAddressText As CTextBox = New CTextBox

		''' <summary>
		''' データキャリア連携コンボボックスの状態
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TrackCombo() As CComboBox
			Get
				Return myTrackCombo
			End Get
			Set(ByVal value As CComboBox)
				myTrackCombo = value
			End Set
		End Property
		''' <summary>
		''' Unlike the text fields, the track combo uses its own CComboBox state object.
		''' </summary>
		Private myTrackCombo As CComboBox = New CComboBox

		''' <summary>
		''' カラー印刷許可 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ColorEnabledCheck() As CCheckBox
			Get
				Return myColorEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myColorEnabledCheck = value
			End Set
		End Property
		Private myColorEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' モノクロ印刷許可 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BwEnabledCheck() As CCheckBox
			Get
				Return myBwEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myBwEnabledCheck = value
			End Set
		End Property
		Private myBwEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' Copy機能許可 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CopyEnabledCheck() As CCheckBox
			Get
				Return myCopyEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myCopyEnabledCheck = value
			End Set
		End Property
		Private myCopyEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' Scan機能許可 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ScanEnabledCheck() As CCheckBox
			Get
				Return myScanEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myScanEnabledCheck = value
			End Set
		End Property
		Private myScanEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' Fax機能許可 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property FaxEnabledCheck() As CCheckBox
			Get
				Return myFaxEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myFaxEnabledCheck = value
			End Set
		End Property
		Private myFaxEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' Box機能許可 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxEnabledCheck() As CCheckBox
			Get
				Return myBoxEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myBoxEnabledCheck = value
			End Set
		End Property
		Private myBoxEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' Print機能許可 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PrintEnabledCheck() As CCheckBox
			Get
				Return myPrintEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myPrintEnabledCheck = value
			End Set
		End Property
		Private myPrintEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' Print送信 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PrintSendEnabledCheck() As CCheckBox
			Get
				Return myPrintSendEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myPrintSendEnabledCheck = value
			End Set
		End Property
		Private myPrintSendEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' カラー送信 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ColorSendEnabledCheck() As CCheckBox
			Get
				Return myColorSendEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myColorSendEnabledCheck = value
			End Set
		End Property
		Private myColorSendEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' USBに保存 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ScanToUSBEnabledCheck() As CCheckBox
			Get
				Return myScanToUSBEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myScanToUSBEnabledCheck = value
			End Set
		End Property
		Private myScanToUSBEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' アドレス帳手入力 (Check)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AddressManualInputEnabledCheck() As CCheckBox
			Get
				Return myAddressManualInputEnabledCheck
			End Get
			Set(ByVal value As CCheckBox)
				myAddressManualInputEnabledCheck = value
			End Set
		End Property
		''' <summary>
		''' Each permission check is its own CCheckBox, so the dialog must call Compare and Move on
		''' every one it shows.
		''' </summary>
		Private myAddressManualInputEnabledCheck As CCheckBox = New CCheckBox

		''' <summary>
		''' 制限値操作状態クラス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LimitSetting() As CLimitSetting
			Get
				Return myLimitSetting
			End Get
			Set(ByVal value As CLimitSetting)
				myLimitSetting = value
			End Set
		End Property
		Private myLimitSetting As CLimitSetting = New CLimitSetting

		''' <summary>
		''' BOX毎制限値操作状態クラス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxLimitSetting() As CBoxLimitSetting
			Get
				Return myBoxLimitSetting
			End Get
			Set(ByVal value As CBoxLimitSetting)
				myBoxLimitSetting = value
			End Set
		End Property
		Private myBoxLimitSetting As CBoxLimitSetting = New CBoxLimitSetting

		''' <summary>
		''' ユーザー参照制限状態クラス
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReferSetting() As CReferSetting
			Get
				Return myReferSetting
			End Get
			Set(ByVal value As CReferSetting)
				myReferSetting = value
			End Set
		End Property
		''' <summary>
		''' CReferSetting creates its twenty group check states in its own constructor, so this
		''' single New leaves all of them ready to index.
		''' </summary>
		Private myReferSetting As CReferSetting = New CReferSetting
#End Region

	End Class
#End Region

End Namespace
