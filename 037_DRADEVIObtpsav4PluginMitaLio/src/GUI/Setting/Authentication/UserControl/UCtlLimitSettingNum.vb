' Shows a box-count limit inside a shared limit control (ctlBox), behind an edit checkbox, for
' either a track setting or a user setting. Each public method has one overload per setting type,
' and both overloads run the same steps. InitControl gives ctlBox its bounds, with the minimum
' raised to the current box count. SetData then loads the values and decides whether the edit
' checkbox is shown. GetData writes values back only while the edit checkbox is checked and
' records that choice in ExecuteBoxLimitSetting. SetEnabled keeps ctlBox enabled only while that
' checkbox is checked.
Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlLimitSettingNum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        myInit()
    End Sub

    ''' <summary>
    ''' Hides ctlBox's counter and name labels so that only the limit input of the shared control
    ''' shows here.
    ''' </summary>
    Private Sub myInit()
        Me.ctlBox.lblCounterValue.Visible = False
        Me.ctlBox.lblName.Visible = False
        Me.ctlBox.lblCounterValue.Visible = False
    End Sub

    ''' <summary>
    ''' 制限設定部のラベル
    ''' </summary>
    Public Property LabelLimitSetting() As String
        Get
            ' The property is backed by the label text, so the "*:" suffix that InitControl adds
            ' becomes part of the returned value.
            Return Me.lblMaxValue.Text
        End Get
        Set(ByVal Value As String)
            Me.lblMaxValue.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' 共通コントロールBOX
    ''' </summary>
    Public ReadOnly Property ControlBoxSetting() As UCtlLimitSetting
        Get
            ' Returns the inner control itself, so callers change the same instance that GetData
            ' and CheckIndeterminate later read.
            Return Me.ctlBox
        End Get
    End Property

    ''' <summary>
    ''' データ表示
    ''' </summary>
    ''' <param name="objTrackSetting">データ</param>
    ''' <returns>なし</returns>
    Public Sub SetData(ByVal objTrackSetting As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                        ByVal objTrackSettingOriginal As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                        ByVal objBoxLimitSetting As Setting.Authentication.Parameter.CBoxLimitSetting, _
                        ByVal intBoxCount As Integer)

        'データ表示
        Me.ctlBox.SetData(objTrackSetting.BoxNumberLimit.IsLimitOn, _
                            objTrackSetting.BoxNumberLimit.Limit, _
                            CStr(0), _
                            objBoxLimitSetting.BoxLimit, _
                            True, _
                            CStr(intBoxCount), _
                            True)

        '2010.02.16 同一バンドルの編集可否設定がされていた場合は編集可否チェックボックスは非表示
        If objBoxLimitSetting.Equals Then
            ' When Equals is set, the checkbox is forced checked and then hidden, so GetData
            ' always reads the limit from ctlBox and the user cannot switch editing off.
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            ' Otherwise editing starts off: the box is unchecked and shown, and SetEnabled below
            ' disables ctlBox until the user ticks it.
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If

        '表示に伴うEnabledの設定
        Call SetEnabled()
    End Sub
    ''' <summary>
    ''' データ表示
    ''' </summary>
    ''' <param name="objUserSetting">データ</param>
    ''' <returns>なし</returns>
    Public Sub SetData(ByVal objUserSetting As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByVal objUserSettingOriginal As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByVal objBoxLimitSetting As Setting.Authentication.Parameter.CBoxLimitSetting, _
                        ByVal intBoxCount As Integer)

        'データ表示
        Me.ctlBox.SetData(objUserSetting.BoxNumberLimit.IsLimitOn, _
                            objUserSetting.BoxNumberLimit.Limit, _
                            CStr(0), _
                            objBoxLimitSetting.BoxLimit, _
                            True, _
                            CStr(intBoxCount), _
                            True)

        '2010.02.16 同一バンドルの編集可否設定がされていた場合は編集可否チェックボックスは非表示
        If objBoxLimitSetting.Equals Then
            ' Same rule as the track overload: checked and hidden means GetData always takes the
            ' limit from ctlBox.
            With Me.chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            ' Unchecked and visible, so ctlBox stays disabled until the user opts in.
            With Me.chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If

        '表示に伴うEnabledの設定
        Call SetEnabled()
    End Sub

    ''' <summary>
    ''' 情報取得
    ''' </summary>
    ''' <param name="objTrackSetting">データ参照先(CopyAuth,PrintAuth,ScanAuth,FaxAuthに対応)</param>
    ''' <returns>なし</returns>
    ''' <remarks>データ取得の時のみ親コントロールから呼び出される
    ''' </remarks>
    Public Sub GetData(ByRef objTrackSetting As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                       ByRef objBoxLimitSetting As Setting.Authentication.Parameter.CBoxLimitSetting)

        '制限するならデータ取得
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            ' Hands the limit's IsLimitOn and Limit, plus the bundle's BoxLimit, to ctlBox.GetData
            ' so they can be filled from the inner control.
            With objTrackSetting.BoxNumberLimit
                Call Me.ctlBox.GetData(.IsLimitOn, _
                                       .Limit, _
                                       objBoxLimitSetting.BoxLimit)
            End With

            '実行フラグも更新
            objBoxLimitSetting.ExecuteBoxLimitSetting = True
        Else
            ' Only IsLimitOn is cleared and Limit keeps its old value. ExecuteBoxLimitSetting set
            ' to False marks the limit as not to be applied.
            objTrackSetting.BoxNumberLimit.IsLimitOn = False

            '実行フラグも更新
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If

    End Sub
    ''' <summary>
    ''' 情報取得      
    ''' </summary>
    ''' <param name="objUserSetting">データ参照先(CopyAuth,PrintAuth,ScanAuth,FaxAuthに対応)</param>
    ''' <returns>なし</returns>
    ''' <remarks>データ取得の時のみ親コントロールから呼び出される
    ''' </remarks>
    Public Sub GetData(ByRef objUserSetting As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
                       ByRef objBoxLimitSetting As Setting.Authentication.Parameter.CBoxLimitSetting)

        '制限するならデータ取得
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            ' Same transfer as the track overload, aimed at the user setting's BoxNumberLimit.
            With objUserSetting.BoxNumberLimit
                Call Me.ctlBox.GetData(.IsLimitOn, _
                                       .Limit, _
                                       objBoxLimitSetting.BoxLimit)
            End With

            '実行フラグも更新
            objBoxLimitSetting.ExecuteBoxLimitSetting = True
        Else
            ' Limit is left untouched; switching the limit off and clearing the execute flag is
            ' enough to skip it.
            objUserSetting.BoxNumberLimit.IsLimitOn = False

            '実行フラグも更新
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If

    End Sub
    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="objDefine">デフォルト値および境界値データ(CopyAuth,PrintAuth,ScanAuth,FaxAuthに対応)</param>
    ''' <param name="objToolTip">ToolTip</param>
    ''' <returns>なし</returns>
    ''' <remarks></remarks>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CTrackSetting, _
                           ByVal intBoxCount As Integer, _
                           ByRef objToolTip As ToolTip)
        ' Starts from the defined Limit item returned by Copy and replaces its lower bound, so
        ' ctlBox is not given a minimum below the boxes already counted.
        Dim objLimit As Define.Objects.Defines.Parameter.CDefineItem = objDefine.BoxNumberLimit.Limit.Copy
        objLimit.Min = CStr(intBoxCount)
        ' MinLength is the digit count of the box count. For intBoxCount 25, Min is "25" and
        ' MinLength is "2"; for 0, Min is "0" and MinLength is "1".
        objLimit.MinLength = CStr(Len(CStr(intBoxCount)))

        Me.ctlBox.InitControl(objLimit, objToolTip)

        ' Appends the "*:" marker to whatever text the label currently holds.
        Me.LabelLimitSetting = Me.LabelLimitSetting & "*:"
    End Sub
    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="objDefine">デフォルト値および境界値データ(CopyAuth,PrintAuth,ScanAuth,FaxAuthに対応)</param>
    ''' <param name="objToolTip">ToolTip</param>
    ''' <returns>なし</returns>
    ''' <remarks></remarks>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, _
                           ByVal intBoxCount As Integer, _
                           ByRef objToolTip As ToolTip)
        ' Same bound change as the track overload: the minimum becomes the current box count.
        Dim objLimit As Define.Objects.Defines.Parameter.CDefineItem = objDefine.BoxNumberLimit.Limit.Copy
        objLimit.Min = CStr(intBoxCount)
        objLimit.MinLength = CStr(Len(CStr(intBoxCount)))

        Me.ctlBox.InitControl(objLimit, objToolTip)

        ' Adds the same "*:" marker to the label.
        Me.LabelLimitSetting = Me.LabelLimitSetting & "*:"
    End Sub

    '表示制御
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        ' Runs on every check change, whether made by the user or by SetData's CheckState
        ' assignment.
        Call SetEnabled()
    End Sub

    ''' <summary>
    ''' SetData also calls this directly, because assigning a CheckState the box already has raises
    ''' no CheckedChanged.
    ''' </summary>
    Private Sub SetEnabled()
        Dim blnIsChecked As Boolean = False

        '表示制御
        Select Case chkEdit_Acs.CheckState
            ' Indeterminate matches no case, so the flag stays False and ctlBox is disabled, as in
            ' the unchecked state.
            Case CheckState.Checked
                blnIsChecked = True
            Case CheckState.Unchecked
                blnIsChecked = False
        End Select

        Me.ctlBox.Enabled = blnIsChecked
    End Sub

    ''' <summary>
    ''' 入力が不定の場合は設定しない
    ''' </summary>
    ''' <param name="objTrackSetting">データ設定先(CopyAuth,PrintAuth,ScanAuth,FaxAuthに対応)</param>
    ''' <returns>なし</returns>
    Public Sub CheckIndeterminate(ByRef objTrackSetting As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting)
        ' Acts only when editing is enabled and the inner setting checkbox is indeterminate; any
        ' other combination leaves objTrackSetting as it is.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked AndAlso _
           Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
            objTrackSetting.BoxNumberLimit.IsLimitOn = False
        End If
    End Sub
    ''' <summary>
    ''' 入力が不定の場合は設定しない
    ''' </summary>
    ''' <param name="objUserSetting">データ設定先(CopyAuth,PrintAuth,ScanAuth,FaxAuthに対応)</param>
    ''' <returns>なし</returns>
    Public Sub CheckIndeterminate(ByRef objUserSetting As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting)
        ' Same condition as the track overload, applied to the user setting's limit.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked AndAlso _
           Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
            objUserSetting.BoxNumberLimit.IsLimitOn = False
        End If
    End Sub

End Class
End Namespace
