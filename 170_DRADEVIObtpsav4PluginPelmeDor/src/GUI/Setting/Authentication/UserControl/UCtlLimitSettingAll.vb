' A Windows Forms composite control that groups three limit sub-controls (total, color and
' black-and-white) with an edit check box and a clear-counter check box. Each public method comes
' in a pair, one for track settings and one for user settings, with the same logic. SetData copies
' settings, counters, the comparison values and a CLimitSetting into the sub-controls. GetData
' writes the sub-control values and check-box states back into the setting object and the
' CLimitSetting. The fields m_IsMulti and m_Setting silence the CheckedChanged handlers that keep
' total and color/black-and-white limits from both being on while SetData loads mixed values.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlLimitSettingAll

    ''' <summary>
    ''' True when the last SetData got a CLimitSetting whose Equals was False, meaning the loaded
    ''' values were not all the same. It stays set after SetData returns.
    ''' </summary>
    Private m_IsMulti As Boolean = False
    ''' <summary>
    ''' True only inside SetData in the mixed case; SetData sets it back to False at its end. While
    ''' both flags are True, the three CheckedChanged handlers return at once, so loading mixed
    ''' values does not clear the other sub-controls.
    ''' </summary>
    Private m_Setting As Boolean = False

    ''' <summary>
    ''' Backed by lblCurrentMaxValue, while LabelLimitSetting below is backed by lblMaxValue.
    ''' </summary>
    Public Property LabelLimitValue() As String
        Get
            Return Me.lblCurrentMaxValue.Text
        End Get
        Set(ByVal Value As String)
            Me.lblCurrentMaxValue.Text = Value
        End Set
    End Property

    Public Property LabelLimitSetting() As String
        Get
            Return Me.lblMaxValue.Text
        End Get
        Set(ByVal Value As String)
            Me.lblMaxValue.Text = Value
        End Set
    End Property

    Public Property LabelCounterValue() As String
        Get
            Return Me.lblCounterValue.Text
        End Get
        Set(ByVal Value As String)
            Me.lblCounterValue.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the sub-controls so callers can reach their members directly.
    ''' </summary>
    Public ReadOnly Property ControlTotalSetting() As UserControl.UCtlLimitSetting
        Get
            Return Me.ctlTotal
        End Get
    End Property

    Public ReadOnly Property ControlColorSetting() As UserControl.UCtlLimitSetting
        Get
            Return Me.ctlColor
        End Get
    End Property

    Public ReadOnly Property ControlBwSetting() As UserControl.UCtlLimitSetting
        Get
            Return Me.ctlBw
        End Get
    End Property

    ''' <summary>
    ''' データの設定
    ''' </summary>
    ''' <param name="objTrackSetting">トラックのユーザ個別設定値</param>
    ''' <param name="objTrackCounter"> トラックのカウンタ値情報</param>
    ''' <param name="blnClearCounter">カウンタクリア設定値</param>
    ''' <param name="objTrackSettingOriginal">トラックのユーザ個別設定値(データ比較用)</param>
    Public Sub SetData(ByVal objTrackSetting As CTrackSetting, ByVal objTrackCounter As CTrackCounter, ByVal blnClearCounter As Boolean, ByVal objTrackSettingOriginal As CTrackSetting, _
                       ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean, ByVal objColorManage As CUserAndTrack, ByVal IsMonochrom As Boolean)

        ' When every value agrees, editing is always on: the edit box is forced Checked and
        ' hidden, and the multi flags are cleared so the exclusivity handlers run during loading.
        If objLimitSetting.Equals = True Then
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
            m_IsMulti = False
            m_Setting = False
        Else
            ' For each category whose values differ, the caller's setting object itself is changed
            ' so its Limit shows as blank. Example: ColorLimit.Equals False with TotalLimit and
            ' BwLimit True blanks only ColorPrint.Limit.
            If objLimitSetting.TotalLimit.Equals = False Then
                objTrackSetting.TotalPrint.Limit = ""
            End If
            If objLimitSetting.ColorLimit.Equals = False Then
                objTrackSetting.ColorPrint.Limit = ""
            End If
            If objLimitSetting.BwLimit.Equals = False Then
                objTrackSetting.BwPrint.Limit = ""
            End If
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
            ' In the mixed case editing starts off and must be turned on with the visible edit
            ' box; m_Setting stays True until the end of this method to mute the handlers.
            m_IsMulti = True
            m_Setting = True
        End If

        ' Each sub-control gets its current flag and limit, its counter, its part of the
        ' CLimitSetting, and the comparison flag and limit. The total counter is chosen by
        ' IsMonochrom, while the color and black-and-white counters are chosen by objColorManage.
        Me.ctlTotal.SetData(objTrackSetting.TotalPrint.IsLimitOn, objTrackSetting.TotalPrint.Limit, objTrackCounter.TotalCounter(IsMonochrom), objLimitSetting.TotalLimit, objTrackSettingOriginal.TotalPrint.IsLimitOn, objTrackSettingOriginal.TotalPrint.Limit, objIsDisplaly)
        Me.ctlColor.SetData(objTrackSetting.ColorPrint.IsLimitOn, objTrackSetting.ColorPrint.Limit, objTrackCounter.ColorCounter(objColorManage), objLimitSetting.ColorLimit, objTrackSettingOriginal.ColorPrint.IsLimitOn, objTrackSettingOriginal.ColorPrint.Limit, objIsDisplaly)
        Me.ctlBw.SetData(objTrackSetting.BwPrint.IsLimitOn, objTrackSetting.BwPrint.Limit, objTrackCounter.BwCounter(objColorManage), objLimitSetting.BwLimit, objTrackSettingOriginal.BwPrint.IsLimitOn, objTrackSettingOriginal.BwPrint.Limit, objIsDisplaly)

        ' An Indeterminate clear-counter state from the CLimitSetting takes priority over
        ' blnClearCounter, so mixed clear-counter values stay mixed.
        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            Me.chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            Me.chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
        End If

        ' Sets the edit box again with the same rule as above, after the sub-controls have been
        ' loaded.
        If objLimitSetting.Equals = True Then
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If

        ' Called directly because setting CheckState to the value it already has raises no
        ' CheckedChanged event, so the sub-controls would otherwise keep their old Enabled state.
        SetEnabled()
        ' Monochrome hides only the color and black-and-white sub-controls; nothing here makes
        ' them visible again for a later color call.
        If IsMonochrom Then
            Me.ctlBw.Visible = False
            Me.ctlColor.Visible = False
        End If

        ' From here on the handlers enforce exclusivity for changes made by the user.
        m_Setting = False

    End Sub

    ''' <summary>
    ''' データの設定
    ''' </summary>
    ''' <param name="objUserSetting">ユーザのユーザ設定情報</param>
    ''' <param name="objUserCounter">ユーザのカウンタ値情報</param>
    ''' <param name="blnClearCounter">カウンタクリア設定値</param>
    ''' <param name="objUserSettingOriginal">トラックのユーザ個別設定値(データ比較用)</param>
    Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, ByVal objUserCounter As CAuthCounter, ByVal blnClearCounter As Boolean, ByVal objUserSettingOriginal As CAuthUserSetting, _
                       ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean, ByVal objColorManage As CUserAndTrack, ByVal IsMonochrom As Boolean)

        ' Same steps as the track overload, applied to a user setting and user counter.
        If objLimitSetting.Equals = True Then
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
            m_IsMulti = False
            m_Setting = False
        Else
            If objLimitSetting.TotalLimit.Equals = False Then
                objUserSetting.TotalPrint.Limit = ""
            End If
            If objLimitSetting.ColorLimit.Equals = False Then
                objUserSetting.ColorPrint.Limit = ""
            End If
            If objLimitSetting.BwLimit.Equals = False Then
                objUserSetting.BwPrint.Limit = ""
            End If
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
            m_IsMulti = True
            m_Setting = True
        End If

        Me.ctlTotal.SetData(objUserSetting.TotalPrint.IsLimitOn, objUserSetting.TotalPrint.Limit, objUserCounter.TotalCounter(IsMonochrom), objLimitSetting.TotalLimit, objUserSettingOriginal.TotalPrint.IsLimitOn, objUserSettingOriginal.TotalPrint.Limit, objIsDisplaly)
        Me.ctlColor.SetData(objUserSetting.ColorPrint.IsLimitOn, objUserSetting.ColorPrint.Limit, objUserCounter.ColorCounter(objColorManage), objLimitSetting.ColorLimit, objUserSettingOriginal.ColorPrint.IsLimitOn, objUserSettingOriginal.ColorPrint.Limit, objIsDisplaly)
        Me.ctlBw.SetData(objUserSetting.BwPrint.IsLimitOn, objUserSetting.BwPrint.Limit, objUserCounter.BwCounter(objColorManage), objLimitSetting.BwLimit, objUserSettingOriginal.BwPrint.IsLimitOn, objUserSettingOriginal.BwPrint.Limit, objIsDisplaly)

        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            Me.chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            Me.chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
        End If

        If objLimitSetting.Equals = True Then
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If

        SetEnabled()
        If IsMonochrom Then
            Me.ctlBw.Visible = False
            Me.ctlColor.Visible = False
        End If

        m_Setting = False

    End Sub

    ''' <summary>
    ''' データの取得(トラックのユーザ設定値)
    ''' </summary>
    ''' <param name="objTrackSetting">トラックのユーザ個別設定値</param>
    ''' <param name="blnClearCounter">カウンタクリア設定値</param>
    Public Sub GetData(ByRef objTrackSetting As CTrackSetting, ByRef blnClearCounter As Boolean, ByRef objLimitSetting As CLimitSetting)
        ' Values are read from the sub-controls only when editing is on. Otherwise every IsLimitOn
        ' flag is switched off and ExecuteLimitSetting tells the caller not to apply limits.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            With objTrackSetting
                Me.ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                Me.ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                Me.ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
            End With
            objLimitSetting.ExecuteLimitSetting = True
        Else
            ' Limit strings are left unchanged here; only the on/off flags are cleared.
            With objTrackSetting
                .TotalPrint.IsLimitOn = False
                .ColorPrint.IsLimitOn = False
                .BwPrint.IsLimitOn = False
            End With
            objLimitSetting.ExecuteLimitSetting = False
        End If

        With Me.chkClearCounter_Acs
            objLimitSetting.ClearCounterCheck.CheckState = .CheckState
            ' CheckBox.Checked is True for both Checked and Indeterminate, so an Indeterminate box
            ' gives True here. The caller tells the mixed case apart through
            ' ExecuteCounterSetting.
            blnClearCounter = .Checked

            ' Indeterminate means the user kept the mixed clear-counter state, so no counter
            ' setting is to be applied.
            If .CheckState = CheckState.Indeterminate Then
                objLimitSetting.ExecuteCounterSetting = False
            Else
                objLimitSetting.ExecuteCounterSetting = True
            End If
        End With

    End Sub

    ''' <summary>
    ''' データの取得(ユーザのユーザ設定値)
    ''' </summary>
    ''' <param name="objUserSetting">ユーザのユーザ設定値</param>
    ''' <param name="blnClearCounter">カウンタクリア設定値</param>
    Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, ByRef blnClearCounter As Boolean, ByRef objLimitSetting As CLimitSetting)
        ' Same steps as the track overload, applied to a user setting.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            With objUserSetting
                Me.ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                Me.ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                Me.ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
            End With
            objLimitSetting.ExecuteLimitSetting = True
        Else
            With objUserSetting
                .TotalPrint.IsLimitOn = False
                .ColorPrint.IsLimitOn = False
                .BwPrint.IsLimitOn = False
            End With
            objLimitSetting.ExecuteLimitSetting = False
        End If

        With Me.chkClearCounter_Acs
            objLimitSetting.ClearCounterCheck.CheckState = .CheckState
            blnClearCounter = .Checked

            If .CheckState = CheckState.Indeterminate Then
                objLimitSetting.ExecuteCounterSetting = False
            Else
                objLimitSetting.ExecuteCounterSetting = True
            End If
        End With
    End Sub

    Private Sub ctlTotal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTotal.CheckedChanged
        ' Muted only while SetData is loading mixed values; in the uniform case these handlers
        ' also fire during SetData.
        If m_IsMulti = True AndAlso m_Setting = True Then
            Exit Sub
        End If
        ' Turning the total limit on clears the color and black-and-white limits, so total and
        ' per-color limits are never both set through user clicks.
        If ctlTotal.DoSetting = True Then
            Me.ctlColor.DoSetting = False
            Me.ctlBw.DoSetting = False
        End If
    End Sub

    Private Sub ctlColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlColor.CheckedChanged
        If m_IsMulti = True AndAlso m_Setting = True Then
            Exit Sub
        End If
        ' Turning the color limit on clears only the total limit; color and black-and-white can
        ' both be on.
        If ctlColor.DoSetting = True Then
            Me.ctlTotal.DoSetting = False
        End If
    End Sub

    Private Sub ctlBw_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBw.CheckedChanged
        If m_IsMulti = True AndAlso m_Setting = True Then
            Exit Sub
        End If
        ' Same rule as for color: black-and-white on clears the total limit only.
        If ctlBw.DoSetting = True Then
            Me.ctlTotal.DoSetting = False
        End If
    End Sub

    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="objDefine">初期化する値を保持したオブジェクト</param>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CTrackSetting, ByRef objToolTip As ToolTip)

        'トータル値の初期状態を設定
        ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)

        'カラー値の初期状態を設定
        ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)

        'ブラック値の初期状態を設定
        ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)

        ' Appends to the label's current text, so each call adds another "*:".
        LabelLimitSetting = LabelLimitSetting & "*:"

        'カウンタクリアチェックを設定
        Call UserComponent.CCheckBox.InitControl(chkClearCounter_Acs, objToolTip)

        '編集値チェックを設定
        Call UserComponent.CCheckBox.InitControl(chkEdit_Acs, objToolTip)

    End Sub

    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="objDefine">初期化する値を保持したオブジェクト</param>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, ByRef objToolTip As ToolTip)

        'トータル値の初期状態を設定
        ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)

        'カラー値の初期状態を設定
        ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)

        'ブラック値の初期状態を設定
        ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)

        LabelLimitSetting = LabelLimitSetting & "*:"

        'カウンタクリアチェックを設定
        Call UserComponent.CCheckBox.InitControl(chkClearCounter_Acs, objToolTip)

        '編集値チェックを設定
        Call UserComponent.CCheckBox.InitControl(chkEdit_Acs, objToolTip)

    End Sub

    ''' <summary>
    ''' Keeps the sub-controls' Enabled state in step with the edit box whenever the user toggles
    ''' it.
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        SetEnabled()
    End Sub

    Private Sub SetEnabled()
        Dim enabled As Boolean = False
        ' Only Checked enables. Indeterminate matches no case and keeps the default False, so it
        ' disables the sub-controls just as Unchecked does.
        Select Case Me.chkEdit_Acs.CheckState
            Case CheckState.Checked
                enabled = True
            Case CheckState.Unchecked
                enabled = False
        End Select

        Me.ctlTotal.Enabled = enabled
        Me.ctlColor.Enabled = enabled
        Me.ctlBw.Enabled = enabled
    End Sub

    ''' <summary>
    ''' When editing is on, any category whose own setting box is still Indeterminate gets its
    ''' IsLimitOn forced False. This overwrites whatever value the object held for that category.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            If Me.ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.TotalPrint.IsLimitOn = False
            End If
            If Me.ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.ColorPrint.IsLimitOn = False
            End If
            If Me.ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.BwPrint.IsLimitOn = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' User-setting form of the same rule: Indeterminate category boxes switch that category's
    ''' limit off, but only when editing is on.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            If Me.ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.TotalPrint.IsLimitOn = False
            End If
            If Me.ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.ColorPrint.IsLimitOn = False
            End If
            If Me.ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.BwPrint.IsLimitOn = False
            End If
        End If
    End Sub
End Class
End Namespace
