' Wraps a UCtlLimitSetting box (ctlBox) with an edit checkbox so a box-number limit can be shown
' and edited for either a track setting or a user setting, and each public method has one overload
' per type. InitControl prepares ctlBox from a copy of the limit definition whose minimum is set
' to the current box count. SetData loads values into ctlBox and decides whether the edit checkbox
' is offered. GetData writes back only while that checkbox is checked. SetEnabled ties
' ctlBox.Enabled to the checkbox, and CheckIndeterminate switches the limit off when ctlBox's own
' checkbox is indeterminate.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device

Namespace GUI.Setting.Authentication.UserControl
    Public Class UCtlLimitSettingNum

        Public Sub New()

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()
        End Sub

        ''' <summary>
        ''' Runs from the constructor after InitializeComponent has created ctlBox, so its labels
        ''' exist and can be hidden here.
        ''' </summary>
        Private Sub myInit()
            '左の空白を極小にする
            ctlBox.lblCounterValue.Visible = False
            ctlBox.lblName.Visible = False
            ctlBox.lblCounterValue.Visible = False
        End Sub

        ''' <summary>
        ''' Caption of lblMaxValue; InitControl appends "*:" to whatever it holds, so each further
        ''' InitControl call adds another suffix.
        ''' </summary>
        Public Property LabelLimitSetting() As String
            Get
                Return lblMaxValue.Text
            End Get
            Set(ByVal Value As String)
                lblMaxValue.Text = Value
            End Set
        End Property

        Public ReadOnly Property ControlBoxSetting() As UCtlLimitSetting
            Get
                Return ctlBox
            End Get
        End Property

        ''' <summary>
        ''' Loads a track setting into ctlBox, passing the limit flag and value, a fixed "0", the
        ''' stored BoxLimit, and the box count as text.
        ''' </summary>
        Public Sub SetData(ByVal objTrackSetting As UserAuth.Parameter.CTrackSetting,
                           ByVal objTrackSettingOriginal As UserAuth.Parameter.CTrackSetting,
                           ByVal objBoxLimitSetting As Parameter.CBoxLimitSetting,
                           ByVal intBoxCount As Integer)
            ctlBox.SetData(objTrackSetting.BoxNumberLimit.IsLimitOn, objTrackSetting.BoxNumberLimit.Limit, "0", objBoxLimitSetting.BoxLimit, True, intBoxCount.ToString, True)
            ' When Equals is true, the edit checkbox is forced checked and hidden, so the value is
            ' always editable; otherwise it starts unchecked and visible, which leaves ctlBox
            ' disabled until the user ticks it.
            If objBoxLimitSetting.Equals Then
                With chkEdit_Acs
                    .CheckState = CheckState.Checked
                    .Visible = False
                End With
            Else
                With chkEdit_Acs
                    .CheckState = CheckState.Unchecked
                    .Visible = True
                End With
            End If
            ' Called directly because assigning an unchanged CheckState raises no CheckedChanged,
            ' so the handler alone would not always sync ctlBox.Enabled.
            SetEnabled()
        End Sub

        ''' <summary>
        ''' Same as the track overload, but reads the limit from a user setting.
        ''' </summary>
        Public Sub SetData(ByVal objUserSetting As UserAuth.Parameter.CAuthUserSetting,
                           ByVal objUserSettingOriginal As UserAuth.Parameter.CAuthUserSetting,
                           ByVal objBoxLimitSetting As Parameter.CBoxLimitSetting,
                           ByVal intBoxCount As Integer)
            ctlBox.SetData(objUserSetting.BoxNumberLimit.IsLimitOn, objUserSetting.BoxNumberLimit.Limit, "0", objBoxLimitSetting.BoxLimit, True, intBoxCount.ToString, True)
            If objBoxLimitSetting.Equals Then
                With chkEdit_Acs
                    .CheckState = CheckState.Checked
                    .Visible = False
                End With
            Else
                With chkEdit_Acs
                    .CheckState = CheckState.Unchecked
                    .Visible = True
                End With
            End If
            SetEnabled()
        End Sub

        ''' <summary>
        ''' Writes back only when editing is enabled. The checked branch hands the limit members and
        ''' BoxLimit to ctlBox.GetData and marks the box limit for execution. The unchecked branch
        ''' switches the limit off and marks it not to execute, leaving Limit and BoxLimit
        ''' untouched.
        ''' </summary>
        Public Sub GetData(ByRef objTrackSetting As UserAuth.Parameter.CTrackSetting, ByRef objBoxLimitSetting As Parameter.CBoxLimitSetting)
            If chkEdit_Acs.CheckState = CheckState.Checked Then
                With objTrackSetting.BoxNumberLimit
                    ctlBox.GetData(.IsLimitOn, .Limit, objBoxLimitSetting.BoxLimit)
                End With
                objBoxLimitSetting.ExecuteBoxLimitSetting = True
            Else
                With objTrackSetting.BoxNumberLimit
                    .IsLimitOn = False
                End With
                objBoxLimitSetting.ExecuteBoxLimitSetting = False
            End If
        End Sub

        ''' <summary>
        ''' User-setting counterpart of the track GetData, with the same two branches.
        ''' </summary>
        Public Sub GetData(ByRef objUserSetting As UserAuth.Parameter.CAuthUserSetting, ByRef objBoxLimitSetting As Parameter.CBoxLimitSetting)
            If chkEdit_Acs.CheckState = CheckState.Checked Then
                With objUserSetting.BoxNumberLimit
                    ctlBox.GetData(.IsLimitOn, .Limit, objBoxLimitSetting.BoxLimit)
                End With
                objBoxLimitSetting.ExecuteBoxLimitSetting = True
            Else
                With objUserSetting.BoxNumberLimit
                    .IsLimitOn = False
                End With
                objBoxLimitSetting.ExecuteBoxLimitSetting = False
            End If
        End Sub

        Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CTrackSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)
            ' Min and MinLength are set on the item returned by Copy, not on objDefine's own item.
            ' For a box count of 120, Min becomes "120" and MinLength becomes "3".
            Dim dcCopy As Define.Objects.Defines.Parameter.CDefineItem = objDefine.BoxNumberLimit.Limit.Copy
            dcCopy.Min = intBoxCount.ToString
            dcCopy.MinLength = Len(intBoxCount.ToString).ToString
            ctlBox.InitControl(dcCopy, objToolTip)
            LabelLimitSetting = LabelLimitSetting & "*:"
        End Sub

        ''' <summary>
        ''' Same preparation as the track overload, for a user-setting definition.
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)
            Dim dcCopy As Define.Objects.Defines.Parameter.CDefineItem = objDefine.BoxNumberLimit.Limit.Copy
            dcCopy.Min = intBoxCount.ToString
            dcCopy.MinLength = Len(intBoxCount.ToString).ToString
            ctlBox.InitControl(dcCopy, objToolTip)
            LabelLimitSetting = LabelLimitSetting & "*:"
        End Sub

        Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
            SetEnabled()
        End Sub

        Private Sub SetEnabled()
            ' Starts False, so an Indeterminate state, which neither Case matches, leaves ctlBox
            ' disabled.
            Dim enableFlag As Boolean = False
            With chkEdit_Acs
                Select Case .CheckState
                    Case System.Windows.Forms.CheckState.Checked
                        enableFlag = True
                    Case System.Windows.Forms.CheckState.Unchecked
                        enableFlag = False
                End Select
            End With
            ctlBox.Enabled = enableFlag
        End Sub

        ''' <summary>
        ''' Turns the limit off when editing is enabled but ctlBox's own checkbox is indeterminate;
        ''' in every other state objTrackSetting is left as it is.
        ''' </summary>
        Public Sub CheckIndeterminate(ByRef objTrackSetting As UserAuth.Parameter.CTrackSetting)
            If chkEdit_Acs.CheckState = CheckState.Checked AndAlso ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.BoxNumberLimit.IsLimitOn = False
            End If
        End Sub

        Public Sub CheckIndeterminate(ByRef objUserSetting As UserAuth.Parameter.CAuthUserSetting)
            If chkEdit_Acs.CheckState = CheckState.Checked AndAlso ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.BoxNumberLimit.IsLimitOn = False
            End If
        End Sub
    End Class
End Namespace
