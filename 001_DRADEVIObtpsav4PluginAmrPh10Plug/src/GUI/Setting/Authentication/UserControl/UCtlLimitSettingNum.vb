' Shows and edits one box-count limit for either a track setting or a user setting, using the
' inner limit control ctlBox and the edit check box chkEdit_Acs. InitControl should run first: it
' sets the limit's minimum to the current box count and adds the "*:" suffix to the caption.
' SetData then loads BoxNumberLimit and BoxLimit into ctlBox and sets the edit box from
' objBoxLimitSetting.Equals. GetData copies the values back only when the edit box is ticked.
' SetEnabled, which also runs whenever the edit box changes, keeps ctlBox editable only while that
' box is ticked.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlLimitSettingNum

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

    ''' <summary>
    ''' Hides the inner control's name and counter-value labels, because this wrapper shows its own
    ''' caption in lblMaxValue through LabelLimitSetting.
    ''' </summary>
    Private Sub myInit()
        'Boxラベル
        Me.ctlBox.lblCounterValue.Visible = False

        Me.ctlBox.lblName.Visible = False
        Me.ctlBox.lblCounterValue.Visible = False
    End Sub

    ''' <summary>
    ''' ボックスラベルテキスト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LabelLimitSetting() As String
        Get
            Return Me.lblMaxValue.Text
        End Get
        Set(ByVal Value As String)
            Me.lblMaxValue.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' CtlBoxプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ControlBoxSetting() As UCtlLimitSetting
        Get
            ' Gives callers the inner control itself, so any change made through it skips the
            ' enable and read-back rules of this wrapper.
            Return Me.ctlBox
        End Get
    End Property

#Region " Public Function "

    ''' <summary>
    ''' Trackの設定を表示します。
    ''' </summary>
    ''' <param name="objTrackSetting">設定データ</param>
    ''' <param name="objTrackSettingOriginal">グループポリシー値</param>
    ''' <param name="objBoxLimitSetting">ボックス割当モード</param>
    ''' <param name="intBoxCount">ボックス数</param>
    ''' <remarks>2008/08/07 Create</remarks>
    Public Overloads Sub SetData( _
            ByVal objTrackSetting As CTrackSetting, _
            ByVal objTrackSettingOriginal As CTrackSetting, _
            ByVal objBoxLimitSetting As CBoxLimitSetting, _
            ByVal intBoxCount As Integer)

        'ボックス数設定
        Me.ctlBox.SetData(objTrackSetting.BoxNumberLimit.IsLimitOn, _
                          objTrackSetting.BoxNumberLimit.Limit, "0", objBoxLimitSetting.BoxLimit, True, intBoxCount.ToString(), True)

        'チェックボックス設定
        If objBoxLimitSetting.Equals = True Then
            ' When Equals is True, the edit box is forced on and hidden so the user cannot switch
            ' it off. Otherwise it starts unticked and visible, and the box count stays read-only
            ' until the user ticks it.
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

        ' This call is explicit because CheckedChanged fires only when the state actually changes.
        ' If the edit box already had the target state, ctlBox.Enabled would otherwise keep its
        ' old value.
        Me.SetEnabled()

    End Sub

    ''' <summary>
    ''' ユーザの設定を表示します。
    ''' </summary>
    ''' <param name="objUserSetting">設定データ</param>
    ''' <param name="objUserSettingOriginal">グループポリシー値</param>
    ''' <param name="objBoxLimitSetting">ボックス割当モード</param>
    ''' <remarks>2008/08/07 Create</remarks>
    Public Overloads Sub SetData( _
            ByVal objUserSetting As CAuthUserSetting, _
            ByVal objUserSettingOriginal As CAuthUserSetting, _
            ByVal objBoxLimitSetting As CBoxLimitSetting, _
            ByVal intBoxCount As Integer)

        'ボックス数設定
        Me.ctlBox.SetData(objUserSetting.BoxNumberLimit.IsLimitOn, _
                          objUserSetting.BoxNumberLimit.Limit, "0", objBoxLimitSetting.BoxLimit, True, intBoxCount.ToString(), True)

        'チェックボックス設定
        If objBoxLimitSetting.Equals = True Then
            ' This overload keeps the same rules as the track overload, but reads the limit from
            ' the user setting.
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

        Me.SetEnabled()

    End Sub

    ''' <summary>
    ''' 値をオブジェクトに格納する
    ''' </summary>
    ''' <param name="objTrackSetting">リストデータ</param>
    ''' <param name="objBoxLimitSetting">ボックス割当</param>
    ''' <remarks>
    ''' Create 2008/08/07
    ''' </remarks>
    Public Overloads Sub GetData(ByRef objTrackSetting As CTrackSetting, _
                                 ByRef objBoxLimitSetting As CBoxLimitSetting)

        ' Inner values are read back only when the edit box is ticked, and ExecuteBoxLimitSetting
        ' records that the box limit is to be applied. When unticked, only IsLimitOn is cleared,
        ' and Limit and BoxLimit keep the values they already had.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then

            'ボックス数設定の取得
            With objTrackSetting.BoxNumberLimit
                Me.ctlBox.GetData(.IsLimitOn, _
                                  .Limit, objBoxLimitSetting.BoxLimit)
            End With

            'チェックボックス設定
            objBoxLimitSetting.ExecuteBoxLimitSetting = True

        Else
            'ボックス数設定
            With objTrackSetting.BoxNumberLimit
                .IsLimitOn = False
            End With

            'チェックボックス設定
            objBoxLimitSetting.ExecuteBoxLimitSetting = False

        End If

    End Sub

    ''' <summary>
    ''' 値をオブジェクトに格納する
    ''' </summary>
    ''' <param name="objUserSetting">リストデータ</param>
    ''' <param name="objBoxLimitSetting">ボックス割当</param>
    ''' <remarks>
    ''' Create 2008/08/07
    ''' </remarks>
    Public Overloads Sub GetData(ByRef objUserSetting As CAuthUserSetting, _
                                 ByRef objBoxLimitSetting As CBoxLimitSetting)

        ' Same read-back rule as the track overload: a ticked box copies the values from ctlBox,
        ' and an unticked box only turns the limit off and clears ExecuteBoxLimitSetting.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then

            'ボックス数設定の取得
            With objUserSetting.BoxNumberLimit
                Me.ctlBox.GetData(.IsLimitOn, _
                                  .Limit, objBoxLimitSetting.BoxLimit)
            End With

            'チェックボックス設定
            objBoxLimitSetting.ExecuteBoxLimitSetting = True

        Else
            'ボックス数設定
            With objUserSetting.BoxNumberLimit
                .IsLimitOn = False
            End With

            'チェックボックス設定
            objBoxLimitSetting.ExecuteBoxLimitSetting = False

        End If

    End Sub

    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="objDefine">定義情報</param>
    ''' <param name="objToolTip">ヒントテキスト</param>
    ''' <remarks>2008/08/07 Create</remarks>
    Public Overloads Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Auth.CTrackSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)

        'コントロールの初期化
        Dim objItem As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Parameter.CDefineItem = _
        objDefine.BoxNumberLimit.Limit.Copy()

        ' The limit cannot go below the boxes that already exist. For example, intBoxCount 12
        ' gives Min "12" and MinLength "2", which is the digit count of 12.
        objItem.Min = intBoxCount.ToString()
        objItem.MinLength = Len(intBoxCount.ToString()).ToString()

        ' After ctlBox is initialised, the caption gets "*:" added to it. Every call adds it
        ' again, so two calls give "*:*:".
        Me.ctlBox.InitControl(objItem, objToolTip)

        '「*」をつける
        Me.LabelLimitSetting = Me.LabelLimitSetting + "*:"

    End Sub

    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <param name="objDefine">定義情報</param>
    ''' <param name="objToolTip">ヒントテキスト</param>
    ''' <remarks>2008/08/07 Create</remarks>
    Public Overloads Sub InitControl(ByVal objDefine As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Auth.CAuthUserSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)

        'コントロールの初期化
        Dim objItem As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Parameter.CDefineItem = _
        objDefine.BoxNumberLimit.Limit.Copy()

        ' The minimum comes from the box count in the same way as for tracks. For example, a count
        ' of 5 gives Min "5" and MinLength "1".
        objItem.Min = intBoxCount.ToString()
        objItem.MinLength = Len(intBoxCount.ToString()).ToString()

        Me.ctlBox.InitControl(objItem, objToolTip)

        '「*」をつける
        Me.LabelLimitSetting = Me.LabelLimitSetting + "*:"

    End Sub

#End Region

#Region " private Function "

    ''' <summary>
    ''' チェックボックスのチェック状態変化時の動作
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' Create 2008/08/07
    ''' </remarks>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged

        ' Every tick or untick of the edit box sets again whether the inner limit control can be
        ' edited.
        Me.SetEnabled()

    End Sub

    ''' <summary>
    ''' チェックボックスの状態に応じてコントロールの編集可不可を切り替える
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetEnabled()

        ' Indeterminate matches neither Case, so blnEnabled stays False and ctlBox is disabled in
        ' that state as well.
        Dim blnEnabled As Boolean = False

        Select Case Me.chkEdit_Acs.CheckState
            Case CheckState.Checked
                blnEnabled = True
            Case CheckState.Unchecked
                blnEnabled = False
        End Select

        Me.ctlBox.Enabled = blnEnabled

    End Sub

    ''' <summary>
    ''' ボックス数のチェックボックスがインデットミネートの場合チェックをクリアする
    ''' </summary>
    ''' <param name="objTrackSetting">情報設定</param>
    ''' <remarks>2008/08/08 Create</remarks>
    Public Overloads Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)

        ' When the edit box is ticked but the inner setting check box is indeterminate, the limit
        ' is forced off. Running this after GetData replaces the IsLimitOn value that GetData
        ' copied from ctlBox.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked AndAlso _
           Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then

            With objTrackSetting
                .BoxNumberLimit.IsLimitOn = False
            End With

        End If
    End Sub

    ''' <summary>
    ''' ボックス数のチェックボックスがインデットミネートの場合チェックをクリアする
    ''' </summary>
    ''' <param name="objUserSetting">情報設定</param>
    ''' <remarks>2008/08/08 Create</remarks>
    Public Overloads Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)

        ' Same rule as the track overload: a ticked edit box with an indeterminate inner check box
        ' turns the user's box limit off.
        If Me.chkEdit_Acs.CheckState = CheckState.Checked AndAlso _
           Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then

            With objUserSetting
                .BoxNumberLimit.IsLimitOn = False
            End With

        End If

    End Sub

#End Region

End Class
End Namespace
