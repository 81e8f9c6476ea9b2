' Shows and edits print limits (total, color, black-and-white) and a clear-counter choice, for
' either a track setting or an authenticated user setting. SetData loads the current values,
' counters and originally loaded values into three UCtlLimitSetting rows, and GetData writes the
' edited values back into the setting and a CLimitSetting. A top "edit" checkbox enables or
' disables all three rows through SetEnabled. The m_IsMulti and m_Setting flags let the rows'
' CheckedChanged handlers skip their mutual-exclusion logic while SetData is loading a selection
' whose items differ.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlLimitSettingAll
    Inherits System.Windows.Forms.UserControl

#Region "フィールド"
    ''' <summary>
    ''' True after the last SetData found items whose values differ (objLimitSetting.Equals was
    ''' False), and False when they all matched.
    ''' </summary>
    Private m_IsMulti As Boolean = False
    ''' <summary>
    ''' Set True only while SetData loads a mixed selection, and cleared at the end of SetData. The
    ''' row event handlers exit early only while both this and m_IsMulti are True.
    ''' </summary>
    Private m_Setting As Boolean = False
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Text of the label that shows the current maximum value.
    ''' </summary>
    Public Property LabelLimitValue() As String
        Get
            Return Me.lblCurrentMaxValue.Text
        End Get
        Set(ByVal value As String)
            Me.lblCurrentMaxValue.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Text of the limit-setting caption label. InitControl appends "*:" to this text.
    ''' </summary>
    Public Property LabelLimitSetting() As String
        Get
            Return Me.lblMaxValue.Text
        End Get
        Set(ByVal value As String)
            Me.lblMaxValue.Text = value
        End Set
    End Property
    Public Property LabelCounterValue() As String
        Get
            Return Me.lblCounterValue.Text
        End Get
        Set(ByVal value As String)
            Me.lblCounterValue.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the total row so callers can reach it without going through this control.
    ''' </summary>
    Public ReadOnly Property ControlTotalSetting() As UCtlLimitSetting
        Get
            Return Me.ctlTotal
        End Get
    End Property

    Public ReadOnly Property ControlColorSetting() As UCtlLimitSetting
        Get
            Return Me.ctlColor
        End Get
    End Property

    Public ReadOnly Property ControlBwSetting() As UCtlLimitSetting
        Get
            Return Me.ctlBw
        End Get
    End Property

#End Region

#Region "関数"

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' 表示更新処理
    ''' </summary>
    ''' <param name="objTrackSetting">制限項目設定値</param>
    ''' <param name="objTrackCounter">カウンタ値</param>
    ''' <param name="blnClearCounter">カウンタクリアチェック</param>
    ''' <param name="objTrackSettingOriginal">制限項目設定値(DBから取得した状態)</param>
    ''' <param name="objLimitSetting">プロパティ制御用データ</param>
    ''' <param name="objIsDisplaly">「-」表示・設定値表示判断</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Public Sub SetData(ByVal objTrackSetting As CTrackSetting, ByVal objTrackCounter As CTrackCounter, _
                ByVal blnClearCounter As Boolean, ByVal objTrackSettingOriginal As CTrackSetting, ByVal objLimitSetting As CLimitSetting, _
                ByVal objIsDisplaly As Boolean, ByVal objColorManage As DataObjectV613.Device.UserAuth.Parameter.CUserAndTrack, ByVal IsMonochrom As Boolean)
        ' --- プロパティ制御 ---
        If objLimitSetting.Equals Then          ' 全項目の設定値とカウンタ値が同じ(1件選択・複数選択で発生)
            ' With every item matching, the edit checkbox is forced on and hidden, so the three
            ' rows are always editable.
            With Me.chkEdit_Acs                 ' 編集するチェックON・非表示
                .CheckState = CheckState.Checked
                .Visible = False
            End With
            ' 複数選択判定
            m_IsMulti = False
            ' Left False so that handlers fired while a single or matching selection loads still
            ' apply the total/per-color exclusion.
            m_Setting = False
        Else    ' 制限項目設定とカウンタ値が違う項目がある(複数選択で発生)
            ' ---　制限項目設定で「　－　」にはする項目は「　－　」を空白に置き換える ---
            If objLimitSetting.TotalLimit.Equals = False Then
                ' The items disagree on this limit, so it is blanked. The row then shows an empty
                ' value instead of one item's number.
                objTrackSetting.TotalPrint.Limit = ""
            End If
            If objLimitSetting.ColorLimit.Equals = False Then
                objTrackSetting.ColorPrint.Limit = ""
            End If
            If objLimitSetting.BwLimit.Equals = False Then
                objTrackSetting.BwPrint.Limit = ""
            End If
            With Me.chkEdit_Acs                 ' 編集するチェックOFF・表示
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
            ' 複数選択判定
            m_IsMulti = True
            ' Suppresses the row handlers while the mixed values load, so that turning on one
            ' row's setting does not clear the others' DoSetting flags.
            m_Setting = True
        End If

        ' --- データ更新 ---
        Me.ctlTotal.SetData(objTrackSetting.TotalPrint.IsLimitOn, objTrackSetting.TotalPrint.Limit, objTrackCounter.TotalCounter(IsMonochrom), objLimitSetting.TotalLimit, _
                            objTrackSettingOriginal.TotalPrint.IsLimitOn, objTrackSettingOriginal.TotalPrint.Limit, objIsDisplaly)

        ' The color and black-and-white counters are chosen through objColorManage, while the
        ' total counter is chosen through IsMonochrom.
        Me.ctlColor.SetData(objTrackSetting.ColorPrint.IsLimitOn, objTrackSetting.ColorPrint.Limit, objTrackCounter.ColorCounter(objColorManage), objLimitSetting.ColorLimit, _
                            objTrackSettingOriginal.ColorPrint.IsLimitOn, objTrackSettingOriginal.ColorPrint.Limit, objIsDisplaly)

        Me.ctlBw.SetData(objTrackSetting.BwPrint.IsLimitOn, objTrackSetting.BwPrint.Limit, objTrackCounter.BwCounter(objColorManage), objLimitSetting.BwLimit, _
                         objTrackSettingOriginal.BwPrint.IsLimitOn, objTrackSettingOriginal.BwPrint.Limit, objIsDisplaly)

        ' An indeterminate clear-counter state from CLimitSetting is kept, so a mixed selection
        ' stays undecided. Otherwise blnClearCounter maps to Checked or Unchecked.
        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            'クリアカウント
            Me.chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            ' Example: blnClearCounter = True gives Checked, and False gives Unchecked.
            Me.chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
        End If

        ' Reapplies the edit checkbox state decided at the top after the rows have been loaded.
        ' SetEnabled below then enables or disables the rows from it.
        If objLimitSetting.Equals Then      ' 1件選択時
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False            ' このチェックは編集されない
            End With
        Else        ' 複数選択時
            With Me.chkEdit_Acs             ' 「編集する」は変更する
                .CheckState = CheckState.Unchecked
                .Visible = True             ' このチェックは表示する
            End With
        End If

        ' チェックボックスを基に制御
        Me.SetEnabled()
        ' On a monochrome device only the total row stays visible. The color and black-and-white
        ' rows are hidden.
        If IsMonochrom = True Then
            Me.ctlBw.Visible = False
            Me.ctlColor.Visible = False
        End If
        ' Re-arms the row handlers, so later clicks by the user apply the exclusion between rows.
        m_Setting = False
    End Sub

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' 表示更新処理
    ''' </summary>
    ''' <param name="objUserSetting">棚項目設定値</param>
    ''' <param name="objUserCounter">カウンタ値</param>
    ''' <param name="blnClearCounter">カウンタクリアチェック</param>
    ''' <param name="objUserSettingOriginal">棚項目設定値(DBから取得した状態)</param>
    ''' <param name="objLimitSetting">プロパティ制御用データ</param>
    ''' <param name="objIsDisplaly">「-」表示・設定値表示判断</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, ByVal objUserCounter As CAuthCounter, _
            ByVal blnClearCounter As Boolean, ByVal objUserSettingOriginal As CAuthUserSetting, ByVal objLimitSetting As CLimitSetting, _
            ByVal objIsDisplaly As Boolean, ByVal objColorManage As DataObjectV613.Device.UserAuth.Parameter.CUserAndTrack, ByVal IsMonochrom As Boolean)
        ' --- プロパティ制御 ---
        If objLimitSetting.Equals Then          ' 全項目の設定値とカウンタ値が同じ(1件選択・複数選択で発生)
            ' Same flow as the CTrackSetting overload, applied to a user setting and its counters.
            With Me.chkEdit_Acs                 ' 編集するチェックON・非表示
                .CheckState = CheckState.Checked
                .Visible = False
            End With
            ' 複数選択判定
            m_IsMulti = False
            m_Setting = False
        Else    ' 制限項目設定とカウンタ値が違う項目がある(複数選択で発生)
            ' ---　制限項目設定で「　－　」にはする項目は「　－　」を空白に置き換える ---
            If objLimitSetting.TotalLimit.Equals = False Then
                ' Blanks the total limit when the selected users disagree on it. The color and
                ' black-and-white branches below do the same for their limits.
                objUserSetting.TotalPrint.Limit = ""
            End If
            If objLimitSetting.ColorLimit.Equals = False Then
                objUserSetting.ColorPrint.Limit = ""
            End If
            If objLimitSetting.BwLimit.Equals = False Then
                objUserSetting.BwPrint.Limit = ""
            End If
            With Me.chkEdit_Acs                 ' 編集するチェックOFF・表示
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
            ' 複数選択判定
            m_IsMulti = True
            m_Setting = True
        End If

        ' --- データ更新 ---
        Me.ctlTotal.SetData(objUserSetting.TotalPrint.IsLimitOn, objUserSetting.TotalPrint.Limit, objUserCounter.TotalCounter(IsMonochrom), objLimitSetting.TotalLimit, _
                            objUserSettingOriginal.TotalPrint.IsLimitOn, objUserSettingOriginal.TotalPrint.Limit, objIsDisplaly)

        ' As in the track overload, the color counter depends on objColorManage.
        Me.ctlColor.SetData(objUserSetting.ColorPrint.IsLimitOn, objUserSetting.ColorPrint.Limit, objUserCounter.ColorCounter(objColorManage), objLimitSetting.ColorLimit, _
                            objUserSettingOriginal.ColorPrint.IsLimitOn, objUserSettingOriginal.ColorPrint.Limit, objIsDisplaly)

        Me.ctlBw.SetData(objUserSetting.BwPrint.IsLimitOn, objUserSetting.BwPrint.Limit, objUserCounter.BwCounter(objColorManage), objLimitSetting.BwLimit, _
                         objUserSettingOriginal.BwPrint.IsLimitOn, objUserSettingOriginal.BwPrint.Limit, objIsDisplaly)

        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            'クリアカウント
            Me.chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            ' Used only when the stored clear-counter state is not indeterminate.
            Me.chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
        End If

        If objLimitSetting.Equals Then      ' 1件選択時
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False            ' このチェックは編集されない
            End With
        Else        ' 複数選択時
            With Me.chkEdit_Acs             ' 「編集する」は変更する
                .CheckState = CheckState.Unchecked
                .Visible = True             ' このチェックは表示する
            End With
        End If

        ' チェックボックスを基に制御
        Me.SetEnabled()
        If IsMonochrom = True Then
            Me.ctlBw.Visible = False
            Me.ctlColor.Visible = False
        End If
        ' Ends the loading phase so the row handlers react again.
        m_Setting = False
    End Sub


    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' 値取得処理
    ''' </summary>
    ''' <param name="objTrackSetting">制限項目設定値</param>
    ''' <param name="objLimitSetting">プロパティ制御用データ</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Public Sub GetData(ByRef objTrackSetting As CTrackSetting, ByRef blnClearCounter As Boolean, ByRef objLimitSetting As CLimitSetting)
        ' Only a checked edit box reads the rows. Each row's GetData receives that row's
        ' IsLimitOn, Limit and CLimitSetting entry to fill.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            With objTrackSetting
                Me.ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                Me.ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                Me.ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
            End With
            ' Tells the caller that the limit values should be applied.
            objLimitSetting.ExecuteLimitSetting = True
        Else
            ' 制限にチェックがないので、制限値は設定対象外
            With objTrackSetting
                ' Only the on/off flags are cleared here. The Limit values are left as they were,
                ' and ExecuteLimitSetting = False below marks the limits as not to be applied.
                .TotalPrint.IsLimitOn = False          ' トータルのチェックボックス
                .ColorPrint.IsLimitOn = False          ' カラーのチェックボックス
                .BwPrint.IsLimitOn = False             ' ブラックのチェックボックス
            End With
            objLimitSetting.ExecuteLimitSetting = False
        End If
        ' Copies the tri-state clear-counter choice into CLimitSetting and the Boolean out
        ' parameter.
        With Me.chkClearCounter_Acs
            objLimitSetting.ClearCounterCheck.CheckState = .CheckState
            ' CheckBox.Checked is True for both Checked and Indeterminate, so an indeterminate box
            ' also yields True here. ExecuteCounterSetting below is what keeps that value from
            ' being acted on.
            blnClearCounter = .Checked
            If .CheckState = CheckState.Indeterminate Then
                ' Example: an indeterminate box gives blnClearCounter = True but
                ' ExecuteCounterSetting = False, so the counter is left alone. An unchecked box
                ' gives False and True.
                objLimitSetting.ExecuteCounterSetting = False
            Else
                objLimitSetting.ExecuteCounterSetting = True
            End If
        End With
    End Sub


    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' 値取得処理
    ''' </summary>
    ''' <param name="objUserSetting">棚項目設定値</param>
    ''' <param name="objLimitSetting">プロパティ制御用データ</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, ByRef blnClearCounter As Boolean, ByRef objLimitSetting As CLimitSetting)
        ' Same as the CTrackSetting overload: rows are read only when the edit box is checked.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            With objUserSetting
                Me.ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                Me.ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                Me.ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
            End With
            ' Marks the user's limits to be applied.
            objLimitSetting.ExecuteLimitSetting = True
        Else
            ' 制限にチェックがないので、制限値は設定対象外
            With objUserSetting
                ' The limits are turned off, and the Limit values stay untouched.
                .TotalPrint.IsLimitOn = False          ' トータルのチェックボックス
                .ColorPrint.IsLimitOn = False          ' カラーのチェックボックス
                .BwPrint.IsLimitOn = False             ' ブラックのチェックボックス
            End With
            objLimitSetting.ExecuteLimitSetting = False
        End If
        ' Clear-counter handling is identical to the track overload, including an indeterminate
        ' box giving Checked = True with ExecuteCounterSetting = False.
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
#End Region

#Region "イベント処理"
    ''' <summary>
    ''' A total limit excludes the per-color limits. Turning the total on clears the color and
    ''' black-and-white settings, but those two may both stay on together.
    ''' </summary>
    Private Sub ctlTotal_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles ctlTotal.CheckedChanged
        ' Skips the exclusion while SetData is loading a mixed selection, so loaded states are not
        ' overwritten.
        If m_IsMulti AndAlso m_Setting Then Exit Sub
        If ctlTotal.DoSetting Then
            ctlColor.DoSetting = False
            ctlBw.DoSetting = False
        End If
    End Sub

    ''' <summary>
    ''' Example: with total on, turning color on clears total. Black-and-white is untouched.
    ''' </summary>
    Private Sub ctlColor_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles ctlColor.CheckedChanged
        If m_IsMulti AndAlso m_Setting Then Exit Sub
        If ctlColor.DoSetting Then
            ctlTotal.DoSetting = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the color handler: turning black-and-white on clears only the total.
    ''' </summary>
    Private Sub ctlBw_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles ctlBw.CheckedChanged
        If m_IsMulti AndAlso m_Setting Then Exit Sub
        If ctlBw.DoSetting Then
            ctlTotal.DoSetting = False
        End If
    End Sub
#End Region

#Region "Initのみ"
    ''' <summary>
    ''' Passes each row its limit definition and the shared tooltip. The "*:" suffix is appended on
    ''' every call, so a second call adds it again.
    ''' </summary>
    Public Overloads Sub InitControl(ByVal objDefine As Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Auth.CTrackSetting, ByRef objToolTip As System.Windows.Forms.ToolTip)
        Me.ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
        Me.ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
        Me.ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
        Me.LabelLimitSetting = Me.LabelLimitSetting & "*:"
        ' Both checkboxes are initialised with the same tooltip object as the rows.
        Call UserComponent.CCheckBox.InitControl(Me.chkClearCounter_Acs, objToolTip)
        Call UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
    End Sub

    ''' <summary>
    ''' Same initialisation as the track overload, taking its limit definitions from a user setting
    ''' definition.
    ''' </summary>
    Public Overloads Sub InitControl(ByVal objDefine As Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Auth.CAuthUserSetting, ByRef objToolTip As System.Windows.Forms.ToolTip)
        Me.ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
        Me.ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
        Me.ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
        Me.LabelLimitSetting = Me.LabelLimitSetting & "*:"
        Call UserComponent.CCheckBox.InitControl(Me.chkClearCounter_Acs, objToolTip)
        Call UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
    End Sub

    ''' <summary>
    ''' SetData's programmatic changes to CheckState also raise this event, so the row enabling
    ''' follows them.
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEdit_Acs.CheckedChanged
        ' コントロール制御
        Me.SetEnabled()
    End Sub

    ''' <summary>
    ''' Only Checked enables the rows. Unchecked matches no case except explicitly, and
    ''' Indeterminate matches no case, so both leave IsEnabled False.
    ''' </summary>
    Private Sub SetEnabled()
        Dim IsEnabled As Boolean = False
        ' 上部のチェックボックスの状態をチェック
        Select Case Me.chkEdit_Acs.CheckState
            Case CheckState.Unchecked       ' チェックがない(下部のコントロールを無効化)
                IsEnabled = False
            Case CheckState.Checked         ' チェックがある(下部のコントロールを有効化)
                IsEnabled = True
        End Select
        Me.ctlTotal.Enabled = IsEnabled
        Me.ctlColor.Enabled = IsEnabled
        Me.ctlBw.Enabled = IsEnabled
    End Sub

    ''' <summary>
    ''' While editing, any row whose setting checkbox is still indeterminate has its limit forced
    ''' off. If the edit box is not checked, nothing changes.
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
    ''' Same rule for a user setting: an indeterminate row turns that limit off, and only while the
    ''' edit box is checked.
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
#End Region

End Class
End Namespace
