' Plug-in 173 compiles this file too (its track editor), with IOPPH20PLUGIN defined: its data are V3.4's.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
#End If
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v2.Library.Resource
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent

Namespace GUI.Setting.Authentication.UserControl
''' <summary>
''' Edits the box-count limit of either a track setting or an authenticated user setting by wrapping
''' an inner UCtlLimitSetting (ctlBox) behind an edit checkbox (chkEdit_Acs). InitControl gives
''' ctlBox its input definition and sets the minimum to the current box count. SetData fills ctlBox
''' and shows the checkbox only when the shared limit parameter reports Equals false. GetData writes
''' values back only while the checkbox is checked, and otherwise switches the limit off and marks
''' the parameter as not to execute. SetEnabled keeps ctlBox enabled only while the checkbox is
''' Checked, and CheckIndeterminate turns the limit off when ctlBox's own checkbox is left
''' indeterminate.
''' </summary>
Public Class UCtlLimitSettingNum

#Region "初期処理メソッド"
    Public Sub New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を追加します。

        Call myInit()

    End Sub
    Private Sub myInit()

        ' The inner control's counter and name labels are hidden, so this control's lblMaxValue
        ' text serves as the only caption beside the limit entry.
        Me.ctlBox.lblCounterValue.Visible = False
        Me.ctlBox.lblName.Visible = False

        Me.ctlBox.lblCounterValue.Visible = False

    End Sub

#End Region

#Region "公開プロパティ"
    ''' <summary>
    ''' InitControl appends "*:" to this text on every call, so a caption "Box" becomes "Box*:"
    ''' after one call and "Box*:*:" after two.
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
    ''' Gives callers direct access to the inner limit control and its members.
    ''' </summary>
    Public ReadOnly Property ControlBoxSetting() As UCtlLimitSetting
        Get
            Return Me.ctlBox
        End Get
    End Property
#End Region

#Region "公開メソッド"
    ''' <summary>
    ''' 各コントロールに表示
    ''' </summary>
    ''' <param name="objTrackSetting"></param>
    ''' <param name="objTrackSettingOriginal"></param>
    Public Sub SetData(ByVal objTrackSetting As CTrackSetting, _
        ByVal objTrackSettingOriginal As CTrackSetting, _
        ByVal objBoxLimitSetting As Parameter.CBoxLimitSetting, _
        ByVal intBoxCount As Integer)

        'ボックス数
        Me.ctlBox.SetData( _
            objTrackSetting.BoxNumberLimit.IsLimitOn, _
            objTrackSetting.BoxNumberLimit.Limit, _
            "0", _
            objBoxLimitSetting.BoxLimit, _
            True, _
            intBoxCount.ToString, _
            True)

        ' When Equals is true, the checkbox is checked and hidden, so the value is always editable
        ' and is always read back by GetData. When it is false, the checkbox is shown unchecked,
        ' and the user must tick it before GetData writes anything.
        If objBoxLimitSetting.Equals = True Then
            With Me.chkEdit_Acs
                .CheckState = System.Windows.Forms.CheckState.Checked
                .Visible = False
            End With
        Else
            With Me.chkEdit_Acs
                .CheckState = System.Windows.Forms.CheckState.Unchecked
                .Visible = True
            End With
        End If

        ' Called explicitly because assigning a CheckState equal to the current one raises no
        ' CheckedChanged event, which would leave ctlBox's enabled state stale.
        Call SetEnabled()

    End Sub
    ''' <summary>
    ''' Same behaviour as the track overload, applied to the user setting's BoxNumberLimit.
    ''' </summary>
    Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, _
        ByVal objUserSettingOriginal As CAuthUserSetting, _
        ByVal objBoxLimitSetting As Parameter.CBoxLimitSetting, _
        ByVal intBoxCount As Integer)

        'ボックス数
        Me.ctlBox.SetData( _
            objUserSetting.BoxNumberLimit.IsLimitOn, _
            objUserSetting.BoxNumberLimit.Limit, _
            "0", _
            objBoxLimitSetting.BoxLimit, _
            True, _
            intBoxCount.ToString, _
            True)

        If objBoxLimitSetting.Equals = True Then
            With Me.chkEdit_Acs
                .CheckState = System.Windows.Forms.CheckState.Checked
                .Visible = False
            End With
        Else
            With Me.chkEdit_Acs
                .CheckState = System.Windows.Forms.CheckState.Unchecked
                .Visible = True
            End With
        End If

        Call SetEnabled()

    End Sub

    ''' <summary>
    ''' The result depends only on chkEdit_Acs. Checked lets ctlBox fill IsLimitOn, Limit and
    ''' BoxLimit through its ByRef arguments and flags execution. Unchecked clears only IsLimitOn
    ''' and leaves Limit and BoxLimit as they were.
    ''' </summary>
    Public Sub GetData(ByRef objTrackSetting As CTrackSetting, ByRef objBoxLimitSetting As Parameter.CBoxLimitSetting)

        If Me.chkEdit_Acs.CheckState = System.Windows.Forms.CheckState.Checked Then
            With objTrackSetting.BoxNumberLimit
                ' Whatever ctlBox.GetData assigns to its ByRef arguments ends up in BoxNumberLimit
                ' and in the parameter's BoxLimit.
                Me.ctlBox.GetData(.IsLimitOn, .Limit, objBoxLimitSetting.BoxLimit)
            End With
            objBoxLimitSetting.ExecuteBoxLimitSetting = True
        Else
            ' Not editing means the limit is switched off and execution is suppressed, while the
            ' stored Limit value is kept.
            objTrackSetting.BoxNumberLimit.IsLimitOn = False
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If
    End Sub

    ''' <summary>
    ''' User-setting counterpart of the track GetData, with the same checked and unchecked outcomes.
    ''' </summary>
    Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, ByRef objBoxLimitSetting As Parameter.CBoxLimitSetting)

        If Me.chkEdit_Acs.CheckState = System.Windows.Forms.CheckState.Checked Then
            With objUserSetting.BoxNumberLimit
                Me.ctlBox.GetData(.IsLimitOn, .Limit, objBoxLimitSetting.BoxLimit)
            End With
            objBoxLimitSetting.ExecuteBoxLimitSetting = True
        Else
            objUserSetting.BoxNumberLimit.IsLimitOn = False
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If

    End Sub

    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CTrackSetting, _
            ByVal intBoxCount As Integer, _
            ByRef objToolTip As ToolTip)

        ' The minimum is raised to the current box count. For example, 12 boxes gives Min "12" and
        ' MinLength "2", because Len("12") is 2.
        Dim objTemp As Define.Objects.Defines.Parameter.CDefineItem = objDefine.BoxNumberLimit.Limit.Copy

        objTemp.Min = intBoxCount.ToString()
        objTemp.MinLength = Len(intBoxCount.ToString()).ToString()

        Me.ctlBox.InitControl(objTemp, objToolTip)

        ' Marks the caption with "*:" on each call.
        Me.LabelLimitSetting = Me.LabelLimitSetting + "*:"


        Exit Sub

    End Sub

    ''' <summary>
    ''' User-setting counterpart of the track InitControl, with the same minimum derived from
    ''' intBoxCount.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, _
                ByVal intBoxCount As Integer, _
                ByRef objToolTip As ToolTip)

        Dim objTemp As Define.Objects.Defines.Parameter.CDefineItem = objDefine.BoxNumberLimit.Limit.Copy

        objTemp.Min = intBoxCount.ToString()
        objTemp.MinLength = Len(intBoxCount.ToString()).ToString()
        Me.ctlBox.InitControl(objTemp, objToolTip)
        Me.LabelLimitSetting = Me.LabelLimitSetting + "*:"

        Exit Sub

    End Sub

#End Region

#Region "イベントメソッド"
    ''' <summary>
    ''' チェックボックス変更時
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEdit_Acs.CheckedChanged

        ' Keeps ctlBox enabled in step with the edit checkbox whenever the user toggles it.
        Call SetEnabled()


    End Sub
#End Region

#Region "非公開メソッド"
    ''' <summary>
    ''' コントロールの有効無効化
    ''' </summary>
    Private Sub SetEnabled()

        ' Starts at False, so the Indeterminate state, which matches no Case, also leaves ctlBox
        ' disabled.
        Dim blnFlag As Boolean = False
        Select Case Me.chkEdit_Acs.CheckState
            Case CheckState.Checked
                blnFlag = True

            Case CheckState.Unchecked
                blnFlag = False

        End Select

        Me.ctlBox.Enabled = blnFlag


    End Sub
#End Region

    'Indeterminate時の対応
    Public Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)

        ' When called after GetData, this overrides the IsLimitOn value that GetData wrote, for
        ' the case where editing is on but ctlBox's own checkbox is indeterminate.
        If Me.chkEdit_Acs.CheckState = System.Windows.Forms.CheckState.Checked AndAlso Me.ctlBox.chkSetting_Acs.CheckState = System.Windows.Forms.CheckState.Indeterminate Then
            objTrackSetting.BoxNumberLimit.IsLimitOn = False
        End If

    End Sub

    ''' <summary>
    ''' User-setting counterpart, which turns the user's box limit off under the same condition.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)

        If Me.chkEdit_Acs.CheckState = System.Windows.Forms.CheckState.Checked AndAlso Me.ctlBox.chkSetting_Acs.CheckState = System.Windows.Forms.CheckState.Indeterminate Then
            objUserSetting.BoxNumberLimit.IsLimitOn = False
        End If

    End Sub

End Class
End Namespace
