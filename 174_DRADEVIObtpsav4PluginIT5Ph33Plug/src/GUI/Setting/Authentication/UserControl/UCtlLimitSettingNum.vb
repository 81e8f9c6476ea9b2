' Lets the user edit a box-number limit through an inner limit control (ctlBox) gated by an edit
' checkbox, for either a track setting or an authenticated-user setting. InitControl first gives
' ctlBox a limit definition whose minimum is the current box count, and adds a marker to the
' label. SetData then loads the limit into ctlBox and decides from objBoxLimitSetting.Equals
' whether the checkbox is forced on and hidden. SetEnabled keeps ctlBox enabled only while the
' checkbox is checked. GetData writes the values back and sets the send flag only when checked,
' and CheckIndeterminate can then switch the limit off.
Imports DRADEVIO.bt.psa.v2.Library.Logging.Utility
Namespace GUI.Setting.Authentication.UserControl
''' <summary>
''' 上限値設定 （ULD-115）
''' </summary>
Public Class UCtlLimitSettingNum

    Public Sub New()
        InitializeComponent()
        myInit()
    End Sub

    ''' <summary>
    ''' 内部コントロールの初期表示
    ''' </summary>
    Private Sub myInit()
        ' Hides the inner counter value and name labels so only the limit input part of ctlBox is
        ' shown.
        Me.ctlBox.lblCounterValue.Visible = False
        Me.ctlBox.lblName.Visible = False
        Me.ctlBox.lblCounterValue.Visible = False
    End Sub

    ''' <summary>
    ''' ラベル設定
    ''' </summary>
    Public Property LabelLimitSetting() As String
        Get
            Return Me.lblMaxValue.Text
        End Get
        Set(ByVal Value As String)
            Me.lblMaxValue.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' 内部コントロールへのアクセス
    ''' </summary>
    Public ReadOnly Property ControlBoxSetting() As UCtlLimitSetting
        Get
            Return Me.ctlBox
        End Get
    End Property

    ''' <summary>
    ''' セッティング情報の設定(トラック情報)
    ''' </summary>
    ''' <param name="objTrackSetting">トラックセッティング情報</param>
    Public Sub SetData(ByVal objTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal objTrackSettingOriginal As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal objBoxLimitSetting As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.Parameter.CBoxLimitSetting, ByVal intBoxCount As Integer)

        'セッティング
        Me.ctlBox.SetData(objTrackSetting.BoxNumberLimit.IsLimitOn, objTrackSetting.BoxNumberLimit.Limit, "0", objBoxLimitSetting.BoxLimit, True, intBoxCount.ToString, True)

        'チェック状態
        With Me.chkEdit_Acs
            ' When Equals is true, editing is forced on and the checkbox is hidden so it cannot be
            ' cleared; otherwise it starts unchecked and visible, and SetEnabled leaves ctlBox
            ' disabled until the user checks it.
            If objBoxLimitSetting.Equals Then
                .CheckState = CheckState.Checked
                .Visible = False
            Else
                .CheckState = CheckState.Unchecked
                .Visible = True
            End If
        End With

        '制御判断
        SetEnabled()

    End Sub

    ''' <summary>
    ''' セッティング情報の設定(ユーザー認証情報)
    ''' </summary>
    ''' <param name="objUserSetting">ユーザー認証セッティング情報</param>
    Public Sub SetData(ByVal objUserSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objUserSettingOriginal As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal objBoxLimitSetting As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.Parameter.CBoxLimitSetting, ByVal intBoxCount As Integer)

        'セッティング
        Me.ctlBox.SetData(objUserSetting.BoxNumberLimit.IsLimitOn, objUserSetting.BoxNumberLimit.Limit, "0", objBoxLimitSetting.BoxLimit, True, intBoxCount.ToString, True)

        'チェック状態
        With Me.chkEdit_Acs

            ' Same rule as the track overload: a hidden, checked box when Equals is true,
            ' otherwise a visible, unchecked one.
            If objBoxLimitSetting.Equals Then
                .CheckState = CheckState.Checked
                .Visible = False
            Else
                .CheckState = CheckState.Unchecked
                .Visible = True
            End If
        End With

        '制御判断
        SetEnabled()

    End Sub

    ''' <summary>
    ''' セッティング情報の取得(トラック情報)
    ''' </summary>
    ''' <param name="objTrackSetting">トラックセッティング情報</param>
    Public Sub GetData(ByRef objTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByRef objBoxLimitSetting As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.Parameter.CBoxLimitSetting)
        ' Only a checked box takes ctlBox's values; when unchecked, the limit is switched off and
        ' the send flag is cleared, whatever ctlBox currently shows.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then

            '設定の更新をする
            With objTrackSetting.BoxNumberLimit
                ' Passes the limit switch, the limit value and the box limit to ctlBox, which
                ' supplies the edited values.
                Me.ctlBox.GetData(.IsLimitOn, .Limit, objBoxLimitSetting.BoxLimit)
            End With

            '送信フラグON
            objBoxLimitSetting.ExecuteBoxLimitSetting = True

        Else

            '設定の更新をする
            With objTrackSetting.BoxNumberLimit
                .IsLimitOn = False
            End With

            '送信フラグOFF
            objBoxLimitSetting.ExecuteBoxLimitSetting = False

        End If
    End Sub

    ''' <summary>
    ''' セッティング情報の取得(ユーザー認証情報)
    ''' </summary>
    ''' <param name="objUserSetting">ユーザー認証セッティング情報</param>
    Public Sub GetData(ByRef objUserSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objBoxLimitSetting As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.Parameter.CBoxLimitSetting)
        ' Same branch logic as the track overload, but applied to the user setting's
        ' BoxNumberLimit.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then

            '設定の更新をする
            With objUserSetting.BoxNumberLimit
                Me.ctlBox.GetData(.IsLimitOn, .Limit, objBoxLimitSetting.BoxLimit)
            End With

            '送信フラグON
            objBoxLimitSetting.ExecuteBoxLimitSetting = True

        Else

            '設定の更新をする
            With objUserSetting.BoxNumberLimit
                .IsLimitOn = False
            End With

            '送信フラグOFF
            objBoxLimitSetting.ExecuteBoxLimitSetting = False

        End If
    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Auth.CTrackSetting, ByVal intBoxCount As Integer, ByRef objToolTip As System.Windows.Forms.ToolTip)
        Dim DefineItem As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter.CDefineItem
        ' The definition handed to ctlBox gets the box count as its minimum; for example, a count
        ' of 120 gives Min "120" and MinLength "3", the digit count of that number.
        DefineItem = objDefine.BoxNumberLimit.Limit.Copy
        DefineItem.Min = intBoxCount.ToString
        DefineItem.MinLength = Len(intBoxCount.ToString).ToString
        Me.ctlBox.InitControl(DefineItem, objToolTip)


        ' Appends the marker to whatever the label holds, so every call adds another "*:".
        Me.LabelLimitSetting = Me.LabelLimitSetting & "*:"

    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Auth.CAuthUserSetting, ByVal intBoxCount As Integer, ByRef objToolTip As System.Windows.Forms.ToolTip)
        Dim DefineItem As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter.CDefineItem
        ' Same preparation as the track overload, with the limit definition taken from the
        ' user-auth definition.
        DefineItem = objDefine.BoxNumberLimit.Limit.Copy
        DefineItem.Min = intBoxCount.ToString
        DefineItem.MinLength = Len(intBoxCount.ToString).ToString
        Me.ctlBox.InitControl(DefineItem, objToolTip)

        Me.LabelLimitSetting = Me.LabelLimitSetting & "*:"

    End Sub

    ''' <summary>
    ''' コントロール制御判定
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        'チェック状態で制御判定
        SetEnabled()
    End Sub

    ''' <summary>
    ''' コントロールを制御する
    ''' </summary>
    Private Sub SetEnabled()

        ' Any state other than Checked, including Indeterminate, leaves this False, so ctlBox ends
        ' up disabled.
        Dim bolEnabled As Boolean = False

        Select Case Me.chkEdit_Acs.CheckState
            Case CheckState.Checked
                bolEnabled = True

            Case CheckState.Unchecked
                bolEnabled = False

        End Select


        Me.ctlBox.Enabled = bolEnabled

    End Sub

    ''' <summary>
    ''' インデターミネート用
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objTrackSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting)
        ' GetData assigns IsLimitOn through ctlBox, so this runs after it to override that value:
        ' editing is on, but the inner setting checkbox is indeterminate, and the limit is stored
        ' as off.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked AndAlso Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
            objTrackSetting.BoxNumberLimit.IsLimitOn = False
        End If
    End Sub

    ''' <summary>
    ''' インデターミネート用
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objUserSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting)
        ' Same override as the track overload, applied to the user setting.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked AndAlso Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
            objUserSetting.BoxNumberLimit.IsLimitOn = False
        End If
    End Sub
End Class
End Namespace
