' A user control that edits a box-count limit by wrapping a child limit control (ctlBox) behind an
' edit checkbox (chkEdit_Acs). Each method has one overload for a track setting and one for a user
' setting, and the two overloads do the same work. InitControl sets the child's input rules from
' the definition item, using the current box count as the minimum. SetData loads the limit and the
' box-limit info and decides whether the checkbox is shown. GetData and CheckIndeterminate write
' back only when the checkbox is checked. SetEnabled keeps ctlBox enabled exactly while the
' checkbox is checked, and it runs from both SetData and the CheckedChanged handler.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Item
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth


Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlLimitSettingNum
    Inherits System.Windows.Forms.UserControl

#Region "構築／破棄"
    '-----------------------------------------------------------------------------
    ' 機能　：コンストラクター
    ' 引数　：なし
    ' 戻り値：なし 
    '-----------------------------------------------------------------------------
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Reads and writes lblMaxValue, which stands in as this control's caption while the child's
    ''' own name label is hidden in myInit.
    ''' </summary>
    Public Property LabelLimitSetting() As String
        Get
            Return Me.lblMaxValue.Text
        End Get
        Set(ByVal value As String)
            Me.lblMaxValue.Text = value
        End Set
    End Property

    Public ReadOnly Property ControlBoxSetting() As UCtlLimitSetting
        Get
            Return Me.ctlBox
        End Get
    End Property
#End Region

#Region "メソッド"
    '-----------------------------------------------------------------------------
    ' 機能　：初期化処理
    ' 引数　：なし
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Private Sub myInit()

        ' Hides the child's counter and name labels, so that only this control's lblMaxValue
        ' caption is shown beside the limit input.
        Me.ctlBox.lblCounterValue.Visible = False
        Me.ctlBox.lblName.Visible = False
        Me.ctlBox.lblCounterValue.Visible = False

    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：値のセット
    ' 引数　：objTrackSetting - トラック認証情報
    ' 　　　：objTrackSettingOriginal - 比較用トラック認証情報
    ' 　　　：objBoxLimitSetting - Box制限情報
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub SetData(ByVal objTrackSetting As CTrackSetting, ByVal objTrackSettingOriginal As CTrackSetting, ByVal objBoxLimitSetting As CBoxLimitSetting, ByVal intBoxCount As Integer)

        ' Passes ctlBox the limit on/off flag and the limit value, a fixed "0", the box-limit
        ' info, and the current box count as text; the meaning of each position belongs to
        ' UCtlLimitSetting.SetData.
        ctlBox.SetData(objTrackSetting.BoxNumberLimit.IsLimitOn, objTrackSetting.BoxNumberLimit.Limit, "0", objBoxLimitSetting.BoxLimit, True, intBoxCount.ToString, True)

        ' When the box-limit info reports Equals, the value is always editable and the checkbox is
        ' hidden; otherwise the user must tick the visible checkbox before the limit can be edited
        ' or saved.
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
        ' Called directly because assigning a CheckState equal to the current one raises no
        ' CheckedChanged, which would leave ctlBox.Enabled stale.
        SetEnabled()
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：値のセット
    ' 引数　：objUserSetting - ユーザー認証情報
    ' 　　　：objUserSettingOrginal - 比較用ユーザー認証情報
    ' 　　　：objBoxLimitSetting - Box制限情報
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, ByVal objUserSettingOriginal As CAuthUserSetting, ByVal objBoxLimitSetting As CBoxLimitSetting, ByVal intBoxCount As Integer)

        ' Same load as the track overload, taking the limit from the user setting instead.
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

    '-----------------------------------------------------------------------------
    ' 機能　：値の取得
    ' 引数　：objTrackSetting - トラック認証情報
    ' 　　　：objBoxLimitSetting - Box制限情報
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub GetData(ByRef objTrackSetting As CTrackSetting, ByRef objBoxLimitSetting As CBoxLimitSetting)
        ' Checked means the shown values are saved; the three targets are handed to ctlBox.GetData
        ' to be filled, and the box-limit setting is marked for execution.
        If chkEdit_Acs.CheckState = CheckState.Checked Then

            ctlBox.GetData(objTrackSetting.BoxNumberLimit.IsLimitOn, objTrackSetting.BoxNumberLimit.Limit, objBoxLimitSetting.BoxLimit)

            objBoxLimitSetting.ExecuteBoxLimitSetting = True

        Else
            ' Unchecked turns the limit off and marks the box limit as not to be executed; Limit
            ' and BoxLimit keep whatever values they held.
            objTrackSetting.BoxNumberLimit.IsLimitOn = False
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：値の取得
    ' 引数　：objUserSetting - ユーザー認証情報
    ' 　　　：objBoxLimitSetting - Box制限情報
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, ByRef objBoxLimitSetting As CBoxLimitSetting)
        If chkEdit_Acs.CheckState = CheckState.Checked Then

            ctlBox.GetData(objUserSetting.BoxNumberLimit.IsLimitOn, objUserSetting.BoxNumberLimit.Limit, objBoxLimitSetting.BoxLimit)

            objBoxLimitSetting.ExecuteBoxLimitSetting = True

        Else
            objUserSetting.BoxNumberLimit.IsLimitOn = False
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：コントロール初期化
    ' 引数　：objDefine - 定義体情報
    ' 　　　：objToolTip - ツールチップ
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CTrackSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)

        ' Works on the item returned by Copy() and sets its minimum to the current box count, with
        ' MinLength as the count's digit count; for example, 12 boxes give Min "12" and MinLength
        ' "2".
        Dim objItem As CDefineItem = objDefine.BoxNumberLimit.Limit.Copy()
        objItem.Min = intBoxCount.ToString
        objItem.MinLength = Len(intBoxCount.ToString).ToString

        ctlBox.InitControl(objItem, objToolTip)
        ' Appends "*:" to the current caption each time it runs, so a caption "Max" becomes
        ' "Max*:".
        Me.LabelLimitSetting = LabelLimitSetting + "*:"
    End Sub


    ''' <summary>
    ''' User-setting counterpart of the track overload, with the same minimum and caption handling.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)

        Dim objItem As CDefineItem = objDefine.BoxNumberLimit.Limit.Copy()
        objItem.Min = intBoxCount.ToString
        objItem.MinLength = Len(intBoxCount.ToString).ToString

        ctlBox.InitControl(objItem, objToolTip)
        Me.LabelLimitSetting = LabelLimitSetting + "*:"
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：CheckBoxの値が変化した時の処理
    ' 引数　：sender - オブジェクト
    ' 　　　：e――イベント
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        Call SetEnabled()
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：ベースコントロールとユーザーコントロール内のEnabledの設定
    ' 引数　：なし
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Private Sub SetEnabled()
        ' Starts at False, so an Indeterminate checkbox, which matches neither case, also disables
        ' ctlBox.
        Dim blnEnabled As Boolean = False
        Select Case chkEdit_Acs.CheckState
            Case CheckState.Checked
                blnEnabled = True
            Case CheckState.Unchecked
                blnEnabled = False
        End Select

        Me.ctlBox.Enabled = blnEnabled
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：値の取得
    ' 引数　：objTrackSetting - トラック認証情報
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)
        ' Changes the setting only when the edit checkbox is checked and the child's own setting
        ' checkbox is Indeterminate; in that case the limit is forced off, and in every other case
        ' the setting is left untouched.
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            If ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.BoxNumberLimit.IsLimitOn = False
            End If
        End If
    End Sub

    '-----------------------------------------------------------------------------
    ' 機能　：値の取得
    ' 引数　：objUserSetting - ユーザー認証情報
    ' 戻り値：なし
    '-----------------------------------------------------------------------------
    Public Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)
        ' User-setting counterpart: an Indeterminate child checkbox under a checked edit box turns
        ' the limit off.
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            If ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.BoxNumberLimit.IsLimitOn = False
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
