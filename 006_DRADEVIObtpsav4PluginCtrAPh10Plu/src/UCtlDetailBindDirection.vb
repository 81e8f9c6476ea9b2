' Edits a binding direction (Left, Top or Right) plus an automatic-setting flag through one
' checkbox and three radio buttons. InitControl must run first: it stores the parameter info that
' GetText uses and loads the radio captions that SetData applies. SetData records the starting
' values. GetData reports them back with a changed flag, and GetValue encodes them as a
' comma-separated string. Every checkbox or radio change re-applies enablement and raises
' DataChanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Public Class UCtlDetailBindDirection


	Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)
	''' <summary>
	''' Starting values from SetData. GetData compares against them, and the BindDirection getter
	''' falls back to myOriginalDirection when no radio button is checked.
	''' </summary>
	Private myOriginalAutoSetting As Boolean

	Private myOriginalDirection As String

	Private myParameterInfo As CParameterInfo
    Private myTextTop As String
    Private myTextLeft As String
	Private myTextRight As String
	Private myTextTopBottom As String
	Private myTextLeftRight As String
	Private mySendGroupType As SendGroupType

	Public Sub SetData(ByVal _Checked As Boolean, ByVal _BindDirection As String, ByVal _SendGroupType As SendGroupType)

		myOriginalAutoSetting = _Checked
		myOriginalDirection = _BindDirection
		chkEnabled_Acs.Checked = _Checked
		' Assigning the checkbox and the direction can fire their CheckedChanged handlers, so
		' DataChanged may be raised while SetData is still running.
		BindDirection = _BindDirection

		mySendGroupType = _SendGroupType


        rdoTop_Acs.Text = myTextTop
        rdoLeft_Acs.Text = myTextLeft
		rdoRight_Acs.Text = myTextRight

		Call SetControlEnabled(_Checked)
	End Sub

	Public Sub GetData(ByRef _Checked As Boolean, ByRef _BindDirection As String, ByRef _Enabled As Boolean)

		_Checked = chkEnabled_Acs.Checked
		_BindDirection = BindDirection
		' Example: loaded unchecked with "Top", the user picks Left, so _Enabled is True; picking
		' Top again sets it back to False.
		_Enabled = (_Checked <> myOriginalAutoSetting) OrElse (_BindDirection <> myOriginalDirection)

    End Sub

	Public Function GetText(ByVal _CheckedValue As String) As String

		If chkEnabled_Acs.Checked = True Then
			Return _CheckedValue
		Else
			' When unchecked, the text comes from the parameter info for the current direction and
			' send group type, so InitControl must have supplied that object.
			Return myParameterInfo.GetBindDirectionName(BindDirection, mySendGroupType)
		End If

	End Function

	Public Function CreateValueList(ByVal _CheckedValue As Boolean, ByVal _BindDirection As String) As String
        ' A checked flag encodes as just "True", with no direction. An unchecked flag adds the
        ' direction, so False with Left gives "False,Left".
        If _CheckedValue Then
            Return CStr(_CheckedValue)
        End If
        Return CStr(_CheckedValue) & "," & _BindDirection
    End Function

	Public Function GetValue() As String

		Return CreateValueList(chkEnabled_Acs.Checked, BindDirection)

	End Function

    Private Sub SetControlEnabled(ByVal blnEnabled As Boolean)

        ' The direction choices can be edited only while the automatic setting is off.
        rdoTop_Acs.Enabled = Not blnEnabled
        rdoLeft_Acs.Enabled = Not blnEnabled

    End Sub

    Public Sub InitControl(ByRef objToolTip As System.Windows.Forms.ToolTip, ByVal objParameterInfo As CParameterInfo)

		myParameterInfo = objParameterInfo

        ' The checkbox is hidden and cleared here, so the radio buttons stay editable unless
        ' SetData later passes a checked value.
        chkEnabled_Acs.Visible = False
        chkEnabled_Acs.Checked = False

        Dim cntItem As String = "GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlBindDirection.pnlSetting."
        myTextTop = Library.CResource.GetResource(cntItem & "rdoTop_Acs", "", "")
        myTextLeft = Library.CResource.GetResource(cntItem & "rdoLeft_Acs", "", "")
        myTextRight = Library.CResource.GetResource(cntItem & "rdoRight_Acs", "", "")
		myTextTopBottom = Library.CResource.GetResource(cntItem & "rdoTopBottom_Acs", "", "")
        myTextLeftRight = Library.CResource.GetResource(cntItem & "rdoLeftRight_Acs", "", "")

	End Sub

	Private Property BindDirection() As String
		Get

            ' Left is tested first, so it wins if more than one button reports checked.
            If rdoLeft_Acs.Checked Then
                Return "Left"
            ElseIf rdoTop_Acs.Checked Then
                Return "Top"
            ElseIf rdoRight_Acs.Checked Then
                Return "Right"
            End If

            Return myOriginalDirection

        End Get
        Set(ByVal Value As String)
            Select Case Value
                Case "Left"
                    rdoLeft_Acs.Checked = True
                Case "Top"
                    rdoTop_Acs.Checked = True
                Case "Right"
                    rdoRight_Acs.Checked = True

				' An unrecognised value clears all three buttons, and the getter then returns
				' myOriginalDirection.
				Case Else
					rdoLeft_Acs.Checked = False
					rdoTop_Acs.Checked = False
					rdoRight_Acs.Checked = False
            End Select
        End Set
    End Property


    '自動設定チェックボックスのチェック状態変更時に呼ばれます。
    Private Sub chkEnabled_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnabled_Acs.CheckedChanged
        Call SetControlEnabled(chkEnabled_Acs.Checked)
        RaiseEvent DataChanged(Me, e)
    End Sub

	Private Sub rdoRight_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoRight_Acs.CheckedChanged
		SetControlEnabled(chkEnabled_Acs.Checked)
		RaiseEvent DataChanged(Me, e)
	End Sub

	Private Sub rdoLeft_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoLeft_Acs.CheckedChanged
		SetControlEnabled(chkEnabled_Acs.Checked)
		RaiseEvent DataChanged(Me, e)
	End Sub

    Private Sub rdoTop_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTop_Acs.CheckedChanged
		SetControlEnabled(chkEnabled_Acs.Checked)
		RaiseEvent DataChanged(Me, e)
	End Sub

	Private Sub pnlSetting_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSetting.Paint

	End Sub

End Class
