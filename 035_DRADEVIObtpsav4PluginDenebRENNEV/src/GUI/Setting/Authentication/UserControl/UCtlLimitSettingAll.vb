' A settings panel that shows and edits print limits for three channels (total, colour,
' monochrome), each handled by its own UCtlLimitSetting child, plus a clear-counter checkbox and
' an edit checkbox. SetData loads settings, counters and the original values into the children and
' chooses between a single mode and a multi mode from the CLimitSetting flags. GetData reads the
' children back into the caller's setting and CLimitSetting objects. While editing is allowed, the
' CheckedChanged handlers make total and the colour/monochrome pair exclusive of each other. Call
' InitControl once, then SetData before GetData.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent

Imports AuthDefine = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Auth

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlLimitSettingAll

#Region "宣言"
    ''' <summary>
    ''' Set by SetData: False when objLimitSetting.Equals is true, True otherwise. The checkbox
    ''' handlers use it together with m_Setting to decide whether to skip their cross-clearing.
    ''' </summary>
    Private m_IsMulti As Boolean = False
    ''' <summary>
    ''' True only while SetData is loading in multi mode, and reset to False at the end of SetData.
    ''' Handlers fired by the child SetData calls during that time therefore do not clear the other
    ''' channels.
    ''' </summary>
    Private m_Setting As Boolean = False
#End Region
#Region "Constructor/destructor"
    Public Sub New()
        '=====
        ' コンストラクタ呼び出し
        '-----
        ' InitializeComponent()の前に実行する処理はここに記述する
        InitializeComponent()
        ' InitializeComponent()の後に実行する処理はここに記述する

    End Sub

#End Region
#Region "Properties"
    Public Property LabelLimitValue() As String
        Get
            '=====
            ' 上限値 として表示されるテキスト取得
            '-----
            Return Me.lblCurrentMaxValue.Text
        End Get
        Set(ByVal value As String)
            '=====
            ' 上限値 として表示されるテキスト設定
            '-----
            Me.lblCurrentMaxValue.Text = value
        End Set
    End Property

    Public Property LabelLimitSetting() As String
        Get
            '=====
            ' 上限値設定 として表示されるテキスト取得
            '-----
            Return Me.lblMaxValue.Text
        End Get
        Set(ByVal value As String)
            '=====
            ' 上限値設定 として表示されるテキスト設定
            '-----
            Me.lblMaxValue.Text = value
        End Set
    End Property

    Public Property LabelCounterValue() As String
        Get
            '=====
            ' カウンタ値 として表示されるテキスト取得
            '-----
            Return Me.lblCounterValue.Text
        End Get
        Set(ByVal value As String)
            '=====
            ' カウンタ値 として表示されるテキスト設定
            '-----
            Me.lblCounterValue.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the child control itself rather than a copy of its value, so callers can change the
    ''' total limit control directly.
    ''' </summary>
    Public ReadOnly Property ControlTotalSetting() As UCtlLimitSetting
        Get
            '====
            ' トータル上限値制御用コントロール
            '----
            Return Me.ctlTotal
        End Get
    End Property

    Public ReadOnly Property ControlColorSetting() As UCtlLimitSetting
        Get
            '====
            ' カラー上限値制御用コントロール
            '----
            Return Me.ctlColor
        End Get
    End Property

    Public ReadOnly Property ControlBwSetting() As UCtlLimitSetting
        Get
            '====
            ' モノクロ上限値制御用コントロール
            '----
            Return Me.ctlBw
        End Get
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Loads a track setting into the panel. When objLimitSetting.Equals is true, the edit checkbox
    ''' is forced to Checked and hidden, so editing is always on. Otherwise it starts Unchecked and
    ''' visible, and the child controls stay disabled until the user ticks it.
    ''' </summary>
    Public Sub SetData(ByVal objTrackSetting As CTrackSetting, ByVal objTrackCounter As CTrackCounter, ByVal blnClearCounter As Boolean, ByVal objTrackSettingOriginal As CTrackSetting, ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean, ByVal objColorManage As CUserAndTrack, ByVal IsMonochrom As Boolean)
        '=====
        ' ユーザ設定, カウンタ値, フラグを画面に表示
        '-----
        If objLimitSetting.Equals Then
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
            m_IsMulti = False
            m_Setting = False
        Else
            ' In multi mode, any channel whose Equals flag is false has its Limit blanked before
            ' display. This writes into the caller's objTrackSetting, not only into the screen.
            If objLimitSetting.TotalLimit.Equals = False Then
                objTrackSetting.TotalPrint.Limit = String.Empty
            End If
            If objLimitSetting.ColorLimit.Equals = False Then
                objTrackSetting.ColorPrint.Limit = String.Empty
            End If
            If objLimitSetting.BwLimit.Equals = False Then
                objTrackSetting.BwPrint.Limit = String.Empty
            End If
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
            m_IsMulti = True
            ' Raising m_Setting together with m_IsMulti here makes the three CheckedChanged
            ' handlers exit early while the children are filled below.
            m_Setting = True
        End If

        ' 各コントロールに値を反映
        Me.ctlTotal.SetData(objTrackSetting.TotalPrint.IsLimitOn, objTrackSetting.TotalPrint.Limit, objTrackCounter.TotalCounter(IsMonochrom), objLimitSetting.TotalLimit, objTrackSettingOriginal.TotalPrint.IsLimitOn, objTrackSettingOriginal.TotalPrint.Limit, objIsDisplaly)
        ' The colour and monochrome counters are taken with objColorManage, while the total
        ' counter above is taken with the IsMonochrom flag.
        Me.ctlColor.SetData(objTrackSetting.ColorPrint.IsLimitOn, objTrackSetting.ColorPrint.Limit, objTrackCounter.ColorCounter(objColorManage), objLimitSetting.ColorLimit, objTrackSettingOriginal.ColorPrint.IsLimitOn, objTrackSettingOriginal.ColorPrint.Limit, objIsDisplaly)
        Me.ctlBw.SetData(objTrackSetting.BwPrint.IsLimitOn, objTrackSetting.BwPrint.Limit, objTrackCounter.BwCounter(objColorManage), objLimitSetting.BwLimit, objTrackSettingOriginal.BwPrint.IsLimitOn, objTrackSettingOriginal.BwPrint.Limit, objIsDisplaly)

        ' カウンタクリアのチェックを反映
        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            ' An Indeterminate clear-counter state in objLimitSetting wins over blnClearCounter.
            ' Only when it is not Indeterminate does blnClearCounter choose Checked or Unchecked.
            Me.chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            Me.chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
        End If

        '' "編集する" を反映
        If objLimitSetting.Equals Then
            ' Applies the same edit checkbox state as the branch at the top of the method again,
            ' after the child SetData calls have run.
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

        '' 編集する状態を反映
        SetEnabled()
        ' Runs after SetEnabled, so in monochrome mode the colour and monochrome rows are hidden
        ' whatever their enabled state. Nothing in this class makes them visible again.
        If IsMonochrom = True Then
            Me.ctlBw.Visible = False
            Me.ctlColor.Visible = False
        End If

        ' Clears the loading guard so that user clicks on the children now trigger the
        ' exclusive-selection handlers.
        m_Setting = False
    End Sub
    ''' <summary>
    ''' Same steps as the CTrackSetting overload, applied to a CAuthUserSetting and CAuthCounter.
    ''' Any change to one overload needs the same change in the other.
    ''' </summary>
    Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, ByVal objUserCounter As CAuthCounter, ByVal blnClearCounter As Boolean, ByVal objUserSettingOriginal As CAuthUserSetting, ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean, ByVal objColorManage As CUserAndTrack, ByVal IsMonochrom As Boolean)
        '=====
        ' ユーザ設定, カウンタ値, フラグを画面に表示
        '-----
        If objLimitSetting.Equals Then
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
            m_IsMulti = False
            m_Setting = False
        Else
            If objLimitSetting.TotalLimit.Equals = False Then
                objUserSetting.TotalPrint.Limit = String.Empty
            End If
            If objLimitSetting.ColorLimit.Equals = False Then
                objUserSetting.ColorPrint.Limit = String.Empty
            End If
            If objLimitSetting.BwLimit.Equals = False Then
                objUserSetting.BwPrint.Limit = String.Empty
            End If
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
            m_IsMulti = True
            m_Setting = True
        End If

        '' 各コントロールに値を反映
        Me.ctlTotal.SetData(objUserSetting.TotalPrint.IsLimitOn, objUserSetting.TotalPrint.Limit, objUserCounter.TotalCounter(IsMonochrom), objLimitSetting.TotalLimit, objUserSettingOriginal.TotalPrint.IsLimitOn, objUserSettingOriginal.TotalPrint.Limit, objIsDisplaly)
        Me.ctlColor.SetData(objUserSetting.ColorPrint.IsLimitOn, objUserSetting.ColorPrint.Limit, objUserCounter.ColorCounter(objColorManage), objLimitSetting.ColorLimit, objUserSettingOriginal.ColorPrint.IsLimitOn, objUserSettingOriginal.ColorPrint.Limit, objIsDisplaly)
        Me.ctlBw.SetData(objUserSetting.BwPrint.IsLimitOn, objUserSetting.BwPrint.Limit, objUserCounter.BwCounter(objColorManage), objLimitSetting.BwLimit, objUserSettingOriginal.BwPrint.IsLimitOn, objUserSettingOriginal.BwPrint.Limit, objIsDisplaly)

        ' カウンタクリアのチェックを反映
        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            Me.chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            Me.chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
        End If

        ' "編集する" を反映
        If objLimitSetting.Equals Then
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

        ' 編集する状態を反映
        SetEnabled()
        If IsMonochrom = True Then
            Me.ctlBw.Visible = False
            Me.ctlColor.Visible = False
        End If
        m_Setting = False
    End Sub

    ''' <summary>
    ''' Writes the panel state into objTrackSetting and objLimitSetting. The limit fields are read
    ''' from the children only when the edit checkbox is Checked. The clear-counter fields are
    ''' written in every case.
    ''' </summary>
    Public Sub GetData(ByRef objTrackSetting As CTrackSetting, ByRef blnClearCounter As Boolean, ByRef objLimitSetting As CLimitSetting)
        '=====
        ' 画面に表示されている設定値、フラグを取得
        '-----
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            'トータル
            With objTrackSetting
                Me.ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
            End With

            'カラー
            With objTrackSetting
                Me.ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
            End With

            'モノクロ
            With objTrackSetting
                Me.ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
            End With

            ' 編集する
            objLimitSetting.ExecuteLimitSetting = True
        Else
            ' When editing is not Checked, the limit values are left as they were, but all three
            ' IsLimitOn flags are forced off and ExecuteLimitSetting is set to False.
            With objTrackSetting
                .TotalPrint.IsLimitOn = False
                .ColorPrint.IsLimitOn = False
                .BwPrint.IsLimitOn = False
            End With

            ' 編集する
            objLimitSetting.ExecuteLimitSetting = False
        End If

        ' カウンタクリア
        With Me.chkClearCounter_Acs
            ' CheckBox.Checked is true for both Checked and Indeterminate, so blnClearCounter is
            ' True when the box is Indeterminate. For example, Indeterminate gives blnClearCounter
            ' = True and ExecuteCounterSetting = False, while Unchecked gives False and True.
            objLimitSetting.ClearCounterCheck.CheckState = .CheckState
            blnClearCounter = .Checked
            If .CheckState = CheckState.Indeterminate Then
                objLimitSetting.ExecuteCounterSetting = False
            Else
                objLimitSetting.ExecuteCounterSetting = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Mirror of the CTrackSetting GetData, writing into a CAuthUserSetting instead.
    ''' </summary>
    Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, ByRef blnClearCounter As Boolean, ByRef objLimitSetting As CLimitSetting)
        '=====
        ' 画面に表示されている設定値、フラグを取得
        '-----
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            ' トータル
            With objUserSetting
                Me.ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
            End With

            ' カラー
            With objUserSetting
                Me.ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
            End With

            ' モノクロ
            With objUserSetting
                Me.ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
            End With

            ' 編集する
            objLimitSetting.ExecuteLimitSetting = True
        Else
            With objUserSetting
                .TotalPrint.IsLimitOn = False
                .ColorPrint.IsLimitOn = False
                .BwPrint.IsLimitOn = False
            End With

            ' 編集する
            objLimitSetting.ExecuteLimitSetting = False
        End If

        ' カウンタクリア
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
#Region "EventHander"
    ''' <summary>
    ''' Skipped only while SetData is loading in multi mode. In single mode the guard never applies,
    ''' because m_IsMulti is False.
    ''' </summary>
    Private Sub ctlTotal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTotal.CheckedChanged

        '=====
        ' CtlTotalコントロールがチェックされたとき　
        '-----
        If m_IsMulti = True AndAlso m_Setting = True Then Exit Sub
        ' Turning on the total limit switches off the colour and monochrome limits, so total and
        ' per-colour limits are not set together.
        If Me.ctlTotal.DoSetting = True Then

            ' カラー/ブラック を未設定にする
            Me.ctlColor.DoSetting = False
            Me.ctlBw.DoSetting = False
        End If
    End Sub

    Private Sub ctlColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlColor.CheckedChanged
        '=====
        ' CtlColorコントロールがチェックされたとき　
        '-----
        If m_IsMulti = True AndAlso m_Setting = True Then Exit Sub
        ' Turning on the colour limit switches off the total limit but leaves the monochrome limit
        ' as it is, so colour and monochrome can be set together.
        If Me.ctlColor.DoSetting = True Then

            ' 全体を未設定にする
            Me.ctlTotal.DoSetting = False
        End If
    End Sub

    Private Sub ctlBw_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBw.CheckedChanged
        '=====
        ' CtlBwコントロールがチェックされたとき　
        '-----
        If m_IsMulti = True AndAlso m_Setting = True Then Exit Sub
        ' Same rule as the colour handler: enabling monochrome clears only the total limit.
        If Me.ctlBw.DoSetting = True Then

            ' 全体を未設定にする
            Me.ctlTotal.DoSetting = False
        End If
    End Sub
    ''' <summary>
    ''' Passes each child its limit value from the definition object, together with the shared
    ''' tooltip, and sets up both checkboxes.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As AuthDefine.CTrackSetting, ByRef objToolTip As ToolTip)
        '=====
        ' 各コントロールの初期化
        '-----
        Me.ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
        Me.ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
        Me.ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
        ' Appends "*:" to the current label text, so a label "Limit" becomes "Limit*:". Calling
        ' InitControl twice would append it twice.
        Me.LabelLimitSetting += "*:"
        UserComponent.CCheckBox.InitControl(Me.chkClearCounter_Acs, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
    End Sub
    ''' <summary>
    ''' CAuthUserSetting version of the initialisation above, with the same steps in the same order.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As AuthDefine.CAuthUserSetting, ByRef objToolTip As ToolTip)
        '=====
        ' 各コントロールの初期化
        '-----
        Me.ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
        Me.ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
        Me.ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
        Me.LabelLimitSetting += "*:"
        UserComponent.CCheckBox.InitControl(Me.chkClearCounter_Acs, objToolTip)
        UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
    End Sub

    ''' <summary>
    ''' Whenever the user or SetData toggles the edit checkbox, the enabled state of the three
    ''' children follows it at once.
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        '=====
        ' CkEditACSコントロールがチェックされたとき　
        '-----
        '' 各コントロールの編集可否状態更新
        SetEnabled()
    End Sub

    ''' <summary>
    ''' The children are enabled only when the edit checkbox is exactly Checked; Unchecked and
    ''' Indeterminate both disable them. SetData calls this after the edit checkbox has been set,
    ''' and chkEdit_Acs_CheckedChanged calls it on every toggle.
    ''' </summary>
    Private Sub SetEnabled()
        Dim blnEditFlag As Boolean = False

        ' 各コントロールの編集可否状態を設定
        Select Case Me.chkEdit_Acs.CheckState
            Case CheckState.Unchecked, CheckState.Indeterminate
                blnEditFlag = False
            Case CheckState.Checked
                blnEditFlag = True
        End Select
        With Me
            .ctlTotal.Enabled = blnEditFlag
            .ctlColor.Enabled = blnEditFlag
            .ctlBw.Enabled = blnEditFlag
        End With
    End Sub
    ''' <summary>
    ''' Only in edit mode, forces IsLimitOn to False for each channel whose own setting checkbox is
    ''' Indeterminate. If called after GetData, it overrides the IsLimitOn values GetData read for
    ''' those channels.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.TotalPrint.IsLimitOn = False
            End If
            If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.ColorPrint.IsLimitOn = False
            End If
            If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.BwPrint.IsLimitOn = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' CAuthUserSetting version of the same override, with identical per-channel checks.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.TotalPrint.IsLimitOn = False
            End If
            If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.ColorPrint.IsLimitOn = False
            End If
            If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.BwPrint.IsLimitOn = False
            End If
        End If
    End Sub
#End Region
End Class
End Namespace
