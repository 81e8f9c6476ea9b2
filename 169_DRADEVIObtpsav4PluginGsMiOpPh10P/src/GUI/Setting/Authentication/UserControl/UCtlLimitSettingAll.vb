' Plug-ins 173, 172, 037, 001 and 038 compile this file too (their track editor), with IOPPH20PLUGIN, IOPPH10PLUGIN, MITALIOPLUGIN, AMRPH10PLUGIN or GARTALIA defined: their data are V3.4's, V4.0's, V4.0.1's, V4.1's and V4.2's.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.Parameter
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Setting.Authentication.Parameter
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.Parameter
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Setting.Authentication.Parameter
#ElseIf GARTALIA Then
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Setting.Authentication.Parameter
#End If

Namespace GUI.Setting.Authentication.UserControl
    Partial Public Class UCtlLimitSettingAll

#Region "プロパティ"
        ''' <summary>
        ''' カウンタ制限値のタイトル
        ''' </summary>
        Public Property LabelLimitValue() As String
            Get
                ' The label control is the only storage for this caption; the getter and setter
                ' read and write its Text directly, with no backing field.
                Return Me.lblCurrentMaxValue.Text
            End Get
            Set(ByVal Value As String)
                lblCurrentMaxValue.Text = Value
            End Set
        End Property
        ''' <summary>
        ''' 制限設定上限のタイトル
        ''' </summary>
        Public Property LabelLimitSetting() As String
            Get
                ' InitControl reads this caption and writes it back with a suffix, so whatever
                ' text a caller sets before InitControl is the text that gets the suffix.
                Return Me.lblMaxValue.Text
            End Get
            Set(ByVal Value As String)
                lblMaxValue.Text = Value
            End Set
        End Property
        ''' <summary>
        ''' カウンタ値のタイトル
        ''' </summary>
        Public Property LabelCounterValue() As String
            Get
                Return Me.lblCounterValue.Text
            End Get
            Set(ByVal Value As String)
                lblCounterValue.Text = Value
            End Set
        End Property
        ''' <summary>
        ''' トータル制限設定コントロール
        ''' </summary>
        Public ReadOnly Property ControlTotalSetting() As UserControl.UCtlLimitSetting
            Get
                ' Exposes the total-print child control so callers can reach its own members, such
                ' as its setting checkbox.
                Return Me.ctlTotal
            End Get
        End Property
        ''' <summary>
        ''' カラー制限設定コントロール
        ''' </summary>
        Public ReadOnly Property ControlColorSetting() As UserControl.UCtlLimitSetting
            Get
                ' Exposes the colour-print child control, the one that may be on together with the
                ' black control but not with the total control.
                Return Me.ctlColor
            End Get
        End Property
        ''' <summary>
        ''' ブラック制限設定コントロール
        ''' </summary>
        Public ReadOnly Property ControlBwSetting() As UserControl.UCtlLimitSetting
            Get
                ' Exposes the black-print child control; the same mutual-exclusion rule with the
                ' total control applies to it.
                Return Me.ctlBw
            End Get
        End Property
#End Region

#Region "データの設定"
        ''' <summary>
        ''' フラッシュテーブルのデータを設定
        ''' </summary>
        ''' <param name="objTrackSetting">トラックの設定</param>
        ''' <param name="objTrackCounter">トラックのカウンタ</param>
        ''' <param name="blnClearCounter">カウンタクリア</param>
        ''' <param name="objTrackSettingOriginal">トラックのオリジナル設定</param>
        ''' <param name="objLimitSetting">制限管理パラメータ</param>
        ''' <history>
        ''' 2012.08.14 実機障害 No.6
        '''            Windows7対応にて追加
        ''' </history>
        Public Sub SetData(ByVal objTrackSetting As CTrackSetting, ByVal objTrackCounter As CTrackCounter, ByVal blnClearCounter As Boolean, ByVal objTrackSettingOriginal As CTrackSetting, ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean)
            '2012.08.14 実機障害 No.6 Add-Start
            ' トータルの設定
            ctlTotal.SetData(objTrackSetting.TotalPrint.IsLimitOn, _
                                objTrackSetting.TotalPrint.Limit, _
                                objTrackCounter.TotalCounter(False), _
                                objLimitSetting.TotalLimit, _
                                objTrackSettingOriginal.TotalPrint.IsLimitOn, _
                                objTrackSettingOriginal.TotalPrint.Limit, _
                                objIsDisplaly)
            ' カラーの設定
            ctlColor.SetData(objTrackSetting.ColorPrint.IsLimitOn, _
                                objTrackSetting.ColorPrint.Limit, _
                                objTrackCounter.ColorCounter(New CUserAndTrack), _
                                objLimitSetting.ColorLimit, _
                                objTrackSettingOriginal.ColorPrint.IsLimitOn, _
                                objTrackSettingOriginal.ColorPrint.Limit, _
                                objIsDisplaly)
            ' ブラックの設定
            ctlBw.SetData(objTrackSetting.BwPrint.IsLimitOn, _
                            objTrackSetting.BwPrint.Limit, _
                            objTrackCounter.BwCounter(New CUserAndTrack), _
                            objLimitSetting.BwLimit, _
                            objTrackSettingOriginal.BwPrint.IsLimitOn, _
                            objTrackSettingOriginal.BwPrint.Limit, _
                            objIsDisplaly)
            '2012.08.14 実機障害 No.6 Add-End
            ' クリアカウンタのチェック
            If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
                ' A mixed clear-counter state in the limit parameters wins over blnClearCounter,
                ' so the box shows Indeterminate whatever flag the caller passes.
                Me.chkClearCounter_Acs.CheckState = CheckState.Indeterminate
            Else
                ' Otherwise the caller's flag alone decides the box: True gives Checked and False
                ' gives Unchecked.
                Me.chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
            End If

            ' 編集チェック
            If objLimitSetting.Equals Then
                ' When CLimitSetting.Equals is true, the edit box is forced on and hidden, so the
                ' three child controls stay editable and the user has no way to lock them.
                With Me.chkEdit_Acs
                    .CheckState = CheckState.Checked
                    .Visible = False
                End With
            Else
                ' When Equals is false, the edit box is shown unchecked, so the child controls
                ' start locked until the user ticks it.
                With Me.chkEdit_Acs
                    .CheckState = CheckState.Unchecked
                    .Visible = True
                End With
            End If
            ' Runs last so the enabled state of the three children, just loaded above, follows the
            ' edit box as it was finally set. Setting CheckState may already have fired
            ' chkEdit_Acs_CheckedChanged, which runs the same method, so the second call only
            ' repeats the result.
            SetEnabled()
        End Sub

#If Not (MITALIOPLUGIN Or AMRPH10PLUGIN Or GARTALIA) Then
        ' V4.0.1's, V4.1's and V4.2's user counters take the colour management; 037's, 001's and 038's user editors show no limits.
        ''' <summary>
        ''' マルチテーブルのデータを設定
        ''' </summary>
        ''' <param name="objUserSetting">ユーザの設定</param>
        ''' <param name="objUserCounter">ユーザのカウンタ</param>
        ''' <param name="blnClearCounter">カウンタクリア</param>
        ''' <param name="objUserSettingOriginal">ユーザのオリジナル設定</param>
        ''' <param name="objLimitSetting">制限管理パラメータ</param>
        ''' <history>
        ''' 2012.08.14 実機障害 No.6
        '''            Windows7対応にて追加
        ''' </history>
        Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, ByVal objUserCounter As CAuthCounter, ByVal blnClearCounter As Boolean, ByVal objUserSettingOriginal As CAuthUserSetting, ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean)
            '2012.08.14 実機障害 No.6 Add-Start
            ' トータルの設定
            ctlTotal.SetData(objUserSetting.TotalPrint.IsLimitOn, _
                                objUserSetting.TotalPrint.Limit, _
                                objUserCounter.TotalCounter, _
                                objLimitSetting.TotalLimit, _
                                objUserSettingOriginal.TotalPrint.IsLimitOn, _
                                objUserSettingOriginal.TotalPrint.Limit, _
                                objIsDisplaly)
            ' カラーの設定
            ctlColor.SetData(objUserSetting.ColorPrint.IsLimitOn, _
                                objUserSetting.ColorPrint.Limit, _
                                objUserCounter.ColorCounter, _
                                objLimitSetting.ColorLimit, _
                                objUserSettingOriginal.ColorPrint.IsLimitOn, _
                                objUserSettingOriginal.ColorPrint.Limit, _
                                objIsDisplaly)
            ' ブラックの設定
            ctlBw.SetData(objUserSetting.BwPrint.IsLimitOn, _
                            objUserSetting.BwPrint.Limit, _
                            objUserCounter.BwCounter, _
                            objLimitSetting.BwLimit, _
                            objUserSettingOriginal.BwPrint.IsLimitOn, _
                            objUserSettingOriginal.BwPrint.Limit, _
                            objIsDisplaly)
            '2012.08.14 実機障害 No.6 Add-End

            'クリアカウンタのチェック
            If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
                ' This user-table overload follows the same rules as the track overload above. It
                ' reads the three counters as plain members of CAuthCounter rather than through
                ' arguments, and it is compiled only when none of the three excluded symbols is
                ' defined.
                Me.chkClearCounter_Acs.CheckState = CheckState.Indeterminate
            Else
                ' Same mapping as the track overload: a definite state in the parameters lets the
                ' caller's flag decide Checked or Unchecked.
                Me.chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
            End If

            ' 編集チェック
            If objLimitSetting.Equals Then
                ' Mirrors the track overload: when Equals is true, editing is forced on and the
                ' box is hidden.
                Me.chkEdit_Acs.CheckState = CheckState.Checked
                Me.chkEdit_Acs.Visible = False
            Else
                Me.chkEdit_Acs.CheckState = CheckState.Unchecked
                Me.chkEdit_Acs.Visible = True
            End If
            ' Applies the enabled state after the edit box is set, as in the track overload.
            SetEnabled()
        End Sub
#End If
#End Region

#Region "データの取得"
        ''' <summary>
        ''' フラッシュテーブルのデータを取得
        ''' </summary>
        ''' <param name="objTrackSetting">トラックの設定</param>
        ''' <param name="blnClearCounter">カウンタクリア</param>
        ''' <param name="objLimitSetting">制限管理パラメータ</param>
        ''' <history>
        ''' 2012.08.14 実機障害 No.6
        '''      Windows7対応にて追加
        ''' </history>
        Public Sub GetData(ByRef objTrackSetting As CTrackSetting, ByRef blnClearCounter As Boolean, ByRef objLimitSetting As CLimitSetting)
            '2012.08.14 実機障害 No.6 Add-start
            ' 編集するにチェックが入っている場合は細かいデータを設定
            If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
                ' The child GetData calls fill the setting's flag and limit and the matching
                ' limit-parameter member through ByRef arguments. Visual Basic copies a ByRef
                ' property argument back after the call, so the values reach the object whether
                ' these members are fields or properties.
                With objTrackSetting
                    ' トータル設定を取得
                    Me.ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                    ' カラー設定を取得
                    Me.ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                    ' ブラック設定を取得
                    Me.ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)

                End With
                ' Marks that the limits read above should be applied.
                objLimitSetting.ExecuteLimitSetting = True
            Else
                ' Without editing, only the three IsLimitOn flags are cleared. The Limit values in
                ' the setting and the limit members of objLimitSetting keep whatever they held
                ' before the call.
                With objTrackSetting
                    ' 制限をかけるのチェックを外す
                    .TotalPrint.IsLimitOn = False
                    .ColorPrint.IsLimitOn = False
                    .BwPrint.IsLimitOn = False
                End With
                ' Marks the limit part as not to be applied, matching the cleared flags.
                objLimitSetting.ExecuteLimitSetting = False
            End If
            '2012.08.14 実機障害 No.6 Add-End

            ' クリアカウンタのチェック
            With Me.chkClearCounter_Acs
                ' The tri-state is copied as is, so a mixed multi-selection survives the round
                ' trip back into the limit parameters.
                objLimitSetting.ClearCounterCheck.CheckState = .CheckState
                ' CheckBox.Checked is True for both Checked and Indeterminate. An Indeterminate
                ' box therefore returns blnClearCounter = True, and only ExecuteCounterSetting =
                ' False below tells the caller not to act on it.
                blnClearCounter = .Checked
                ' Worked cases: Checked gives clear = True and execute = True; Unchecked gives
                ' clear = False and execute = True; Indeterminate gives clear = True and execute =
                ' False.
                If .CheckState = CheckState.Indeterminate Then
                    objLimitSetting.ExecuteCounterSetting = False
                Else
                    objLimitSetting.ExecuteCounterSetting = True
                End If
            End With
        End Sub

        ''' <summary>
        ''' マルチテーブルのデータを取得
        ''' </summary>
        ''' <param name="objUserSetting">ユーザの設定</param>
        ''' <param name="blnClearCounter">カウンタクリア</param>
        ''' <param name="objLimitSetting">制限管理パラメータ</param>
        ''' <history>
        ''' 2012.08.14 実機障害 No.6
        '''      Windows7対応にて追加
        ''' </history>
        Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, _
                            ByRef blnClearCounter As Boolean, _
                            ByRef objLimitSetting As CLimitSetting)
            '2012.08.14 実機障害 No.6 Add-start
            ' 編集するにチェックが入っている場合は細かいデータを設定
            If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
                ' Same write-back as the track overload, here into the user setting. Unlike the
                ' user SetData, this overload is compiled in every configuration.
                With objUserSetting
                    ' トータル設定を取得
                    Me.ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                    ' カラー設定を取得
                    Me.ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                    ' ブラック設定を取得
                    Me.ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
                End With
                ' Marks the user limits just read as to be applied.
                objLimitSetting.ExecuteLimitSetting = True
            Else
                ' Only the three IsLimitOn flags are cleared; the limits themselves are left as
                ' they were.
                With objUserSetting
                    ' 制限をかけるのチェックを外す
                    .TotalPrint.IsLimitOn = False
                    .ColorPrint.IsLimitOn = False
                    .BwPrint.IsLimitOn = False
                End With
                objLimitSetting.ExecuteLimitSetting = False
            End If
            '2012.08.14 実機障害 No.6 Add-End

            ' クリアカウンタのチェック
            With Me.chkClearCounter_Acs
                ' Same tri-state copy and execute rule as the track overload; keep the two in step
                ' when changing either.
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

#Region "チェックボックスの変更で他のネストを無効にする"

        ''' <summary>
        ''' トータルの設定ONチェンジイベント
        ''' </summary>
        Private Sub ctlTotal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTotal.CheckedChanged
            ' Turning the total limit on switches both colour and black off, so total never stays
            ' on alongside either of them. If clearing a child's flag raises that child's event,
            ' its handler does nothing because the flag it tests is now off.
            If ctlTotal.DoSetting Then
                ctlColor.DoSetting = False
                ctlBw.DoSetting = False
            End If
        End Sub

        ''' <summary>
        ''' カラーの設定ONチェンジイベント
        ''' </summary>
        Private Sub ctlColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlColor.CheckedChanged
            ' Turning colour on clears only total and leaves black alone, so colour and black may
            ' both be on at once.
            If ctlColor.DoSetting Then
                ctlTotal.DoSetting = False
            End If
        End Sub
        ''' <summary>
        ''' ブラックの設定ONチェンジイベント
        ''' </summary>
        Private Sub ctlBw_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBw.CheckedChanged
            ' Symmetric with the colour handler: black on clears total and does not touch colour.
            If ctlBw.DoSetting Then
                ctlTotal.DoSetting = False
            End If
        End Sub
#End Region

#Region "初期設定"
        ''' <summary>
        ''' フラッシュテーブルのコントロールを初期設定します
        ''' </summary>
        ''' <param name="objDefine">定義ファイル</param>
        Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CTrackSetting, ByRef objToolTip As System.Windows.Forms.ToolTip)
            ' Each child is given the matching Limit from the definition object and the one shared
            ' tooltip. The tooltip is passed ByRef but is never reassigned here.
            Me.ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
            Me.ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
            Me.ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
            ' Appends the suffix to the current caption, for example "Limit" becomes "Limit*:".
            ' The suffix is added once per call, so the caption depends on how many times
            ' InitControl has run.
            Me.LabelLimitSetting = LabelLimitSetting & "*:"
            ' Both checkboxes of this control are prepared with the same shared tooltip as the
            ' children.
            UserComponent.CCheckBox.InitControl(Me.chkClearCounter_Acs, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
        End Sub

        ''' <summary>
        ''' マルチテーブルのコントロールを初期設定します
        ''' </summary>
        ''' <param name="objDefine">定義ファイル</param>
        Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, ByRef objToolTip As System.Windows.Forms.ToolTip)
            ' The user-table definition feeds the same three children in the same order as the
            ' track overload; the two overloads must stay in step.
            Me.ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
            Me.ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
            Me.ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
            ' Same caption rewrite as the track overload, appending the suffix to the current text
            ' once per call.
            Me.LabelLimitSetting = LabelLimitSetting & "*:"
            UserComponent.CCheckBox.InitControl(Me.chkClearCounter_Acs, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
        End Sub
#End Region

#Region "編集するをクリックしたら、コントロールの使用可を設定する"
        ''' <summary>
        ''' 編集するをオンオフした時のイベント
        ''' </summary>
        Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
            ' Runs for user clicks and also for the programmatic CheckState changes made in
            ' SetData, so enabling always tracks the edit box.
            SetEnabled()
        End Sub

        ''' <summary>
        ''' 使用可不可を設定する
        ''' </summary>
        Private Sub SetEnabled()
            ' Starts as False so that any state matching neither case, namely Indeterminate,
            ' leaves the children disabled.
            Dim blnEnabled As Boolean = False
            ' Only Checked enables the three children; Unchecked and Indeterminate both disable
            ' them.
            Select Case Me.chkEdit_Acs.CheckState
                Case CheckState.Checked
                    blnEnabled = True
                Case CheckState.Unchecked
                    blnEnabled = False
            End Select
            ' Only the three child controls change here; the clear-counter box and the edit box
            ' stay enabled in every state.
            Me.ctlTotal.Enabled = blnEnabled
            Me.ctlColor.Enabled = blnEnabled
            Me.ctlBw.Enabled = blnEnabled
        End Sub

        ''' <summary>
        ''' 複数選択時不定の場合
        ''' </summary>
        ''' <param name="objTrackSetting">トラックの設定</param>
        Public Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)
            ' Acts only while editing is on. For each child whose setting checkbox is
            ' Indeterminate, meaning a mixed multi-selection, the limit flag on the passed setting
            ' is forced off; the Limit value is not touched.
            If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
                ' The children's checkboxes are read directly, so this depends on chkSetting_Acs
                ' being reachable from this class.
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
        ''' 複数選択時不定の場合
        ''' </summary>
        ''' <param name="objUserSetting">ユーザの設定</param>
        Public Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)
            ' User-table twin of the track version: the same edit-box gate and the same per-child
            ' Indeterminate test, clearing only IsLimitOn.
            If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
                ' A mixed total flag becomes off. For example, with total Indeterminate, colour
                ' Checked and black Unchecked, only TotalPrint.IsLimitOn is changed.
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
