' Edits the total, color and black-and-white print limits as one panel. It holds three
' UCtlLimitSetting children, a check box that enables editing and a check box for clearing the
' counter. InitControl hands each child its limit definition and the tooltip. SetData then loads
' either a track setting and counter or an authenticated-user setting and counter, and GetData
' writes the edited state back into those objects and a CLimitSetting. SetData and the
' CheckedChanged handlers share the flags m_IsMulti and m_Setting, which suppress the Total versus
' Color/Bw exclusion while SetData loads data whose CLimitSetting.Equals is False.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.Setting.Authentication.UserControl

    Public Class UCtlLimitSettingAll

#Region "プロパティ"

        ''' <summary>
        ''' The three label properties pass straight through to their labels: LabelLimitValue maps
        ''' to lblCurrentMaxValue, LabelLimitSetting to lblMaxValue and LabelCounterValue to
        ''' lblCounterValue.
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
        ''' These expose the same child editor instances that SetData, GetData, SetEnabled and the
        ''' CheckedChanged handlers drive, so changes a caller makes through them affect this panel
        ''' directly.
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

#Region "リバインド処理"
        ''' <summary>
        ''' Loads a track setting into the three children, along with its counter and the original
        ''' setting that each child receives for comparison. The CAuthUserSetting overload below
        ''' follows the same steps in the same order.
        ''' </summary>
        Public Overloads Sub SetData(ByVal objTrackSetting As CTrackSetting, ByVal objTrackCounter As CTrackCounter, _
                            ByVal blnClearCounter As Boolean, _
                            ByVal objTrackSettingOriginal As CTrackSetting, _
                            ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean, _
                            ByVal objColorManage As CUserAndTrack, ByVal IsMonochrom As Boolean)
            ' When CLimitSetting.Equals is True, the edit box is forced to Checked and hidden, so
            ' the children are editable. m_IsMulti stays False, so the exclusion handlers still
            ' run while the children are filled.
            If objLimitSetting.Equals = True Then
                With chkEdit_Acs
                    .CheckState = CheckState.Checked
                    .Visible = False
                End With
                m_IsMulti = False
                m_Setting = False
            Else
                ' Otherwise, each kind whose own Equals is False has its Limit blanked on
                ' objTrackSetting before the child receives it, so that child shows an empty
                ' limit. The edit box starts Unchecked and visible, and both flags go True so that
                ' CheckedChanged from the children returns early during the loads that follow.
                If objLimitSetting.TotalLimit.Equals = False Then
                    objTrackSetting.TotalPrint.Limit = ""
                End If
                If objLimitSetting.ColorLimit.Equals = False Then
                    objTrackSetting.ColorPrint.Limit = ""
                End If
                If objLimitSetting.BwLimit.Equals = False Then
                    objTrackSetting.BwPrint.Limit = ""
                End If
                With chkEdit_Acs
                    .CheckState = CheckState.Unchecked
                    .Visible = True
                End With
                m_IsMulti = True
                m_Setting = True
            End If

            'トータル
            ctlTotal.SetData(objTrackSetting.TotalPrint.IsLimitOn, _
                             objTrackSetting.TotalPrint.Limit, _
                             objTrackCounter.TotalCounter(IsMonochrom), _
                             objLimitSetting.TotalLimit, _
                             objTrackSettingOriginal.TotalPrint.IsLimitOn, _
                             objTrackSettingOriginal.TotalPrint.Limit, _
                             objIsDisplaly)

            'カラー
            ctlColor.SetData(objTrackSetting.ColorPrint.IsLimitOn, _
                             objTrackSetting.ColorPrint.Limit, _
                             objTrackCounter.ColorCounter(objColorManage), _
                             objLimitSetting.ColorLimit, _
                             objTrackSettingOriginal.ColorPrint.IsLimitOn, _
                             objTrackSettingOriginal.ColorPrint.Limit, _
                             objIsDisplaly)

            'ブラック

            ctlBw.SetData(objTrackSetting.BwPrint.IsLimitOn, _
                          objTrackSetting.BwPrint.Limit, _
                          objTrackCounter.BwCounter(objColorManage), _
                          objLimitSetting.BwLimit, _
                          objTrackSettingOriginal.BwPrint.IsLimitOn, _
                          objTrackSettingOriginal.BwPrint.Limit, _
                          objIsDisplaly)
            'カウンタークリア
            If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
                ' An Indeterminate ClearCounterCheck in CLimitSetting takes priority over
                ' blnClearCounter. Only otherwise does the flag choose between Checked and
                ' Unchecked.
                chkClearCounter_Acs.CheckState = CheckState.Indeterminate
            Else
                chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
            End If


            ' This reapplies the edit box state chosen above. The explicit SetEnabled call that
            ' follows makes the children's Enabled state match the box even if setting CheckState
            ' raised no CheckedChanged.
            If objLimitSetting.Equals = True Then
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
            ' In monochrome mode only the total editor stays visible. The total counter was also
            ' requested with the IsMonochrom flag.
            If IsMonochrom Then
                ctlBw.Visible = False
                ctlColor.Visible = False
            End If
            ' Clearing m_Setting re-arms the exclusion handlers for later user clicks. m_IsMulti
            ' keeps its value until the next SetData.
            m_Setting = False
        End Sub

        ''' <summary>
        ''' This is the user-setting form of the SetData above, with identical steps but reading
        ''' CAuthUserSetting and CAuthCounter.
        ''' </summary>
        Public Overloads Sub SetData(ByVal objUserSetting As CAuthUserSetting, ByVal objUserCounter As CAuthCounter, _
                            ByVal blnClearCounter As Boolean, _
                            ByVal objUserSettingOriginal As CAuthUserSetting, _
                            ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean, _
                            ByVal objColorManage As CUserAndTrack, ByVal IsMonochrom As Boolean)
            If objLimitSetting.Equals = True Then
                With chkEdit_Acs
                    .CheckState = CheckState.Checked
                    .Visible = False
                End With
                m_IsMulti = False
                m_Setting = False
            Else
                ' As in the track overload, a kind whose limit differs across the CLimitSetting
                ' (Equals False) has its Limit cleared to an empty string before loading.
                If objLimitSetting.TotalLimit.Equals = False Then
                    objUserSetting.TotalPrint.Limit = ""
                End If
                If objLimitSetting.ColorLimit.Equals = False Then
                    objUserSetting.ColorPrint.Limit = ""
                End If
                If objLimitSetting.BwLimit.Equals = False Then
                    objUserSetting.BwPrint.Limit = ""
                End If
                With chkEdit_Acs
                    .CheckState = CheckState.Unchecked
                    .Visible = True
                End With
                m_IsMulti = True
                m_Setting = True
            End If

            'トータル
            ctlTotal.SetData(objUserSetting.TotalPrint.IsLimitOn, _
                             objUserSetting.TotalPrint.Limit, _
                             objUserCounter.TotalCounter(IsMonochrom), _
                             objLimitSetting.TotalLimit, _
                             objUserSettingOriginal.TotalPrint.IsLimitOn, _
                             objUserSettingOriginal.TotalPrint.Limit, _
                             objIsDisplaly)

            'カラー
            ctlColor.SetData(objUserSetting.ColorPrint.IsLimitOn, _
                             objUserSetting.ColorPrint.Limit, _
                             objUserCounter.ColorCounter(objColorManage), _
                             objLimitSetting.ColorLimit, _
                             objUserSettingOriginal.ColorPrint.IsLimitOn, _
                             objUserSettingOriginal.ColorPrint.Limit, _
                             objIsDisplaly)

            'ブラック

            ctlBw.SetData(objUserSetting.BwPrint.IsLimitOn, _
                          objUserSetting.BwPrint.Limit, _
                          objUserCounter.BwCounter(objColorManage), _
                          objLimitSetting.BwLimit, _
                          objUserSettingOriginal.BwPrint.IsLimitOn, _
                          objUserSettingOriginal.BwPrint.Limit, _
                          objIsDisplaly)
            'カウンタークリア
            If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
                chkClearCounter_Acs.CheckState = CheckState.Indeterminate
            Else
                chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
            End If


            If objLimitSetting.Equals = True Then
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
            If IsMonochrom Then
                ctlBw.Visible = False
                ctlColor.Visible = False
            End If
            m_Setting = False
        End Sub
#End Region

#Region "入力チェック処理(各ユーザー単位)"
        ''' <summary>
        ''' Writes the panel state back into the track setting and objLimitSetting; the Execute*
        ''' fields record which parts are to be applied. The CAuthUserSetting overload below is
        ''' identical.
        ''' </summary>
        Public Overloads Sub GetData(ByRef objTrackSetting As CTrackSetting, _
                                ByRef blnClearCounter As Boolean, _
                                ByRef objLimitSetting As CLimitSetting)

            ' With editing enabled, each child writes its IsLimitOn, Limit and matching
            ' CLimitSetting entry, and ExecuteLimitSetting becomes 1.
            If chkEdit_Acs.CheckState = CheckState.Checked Then
                With objTrackSetting
                    ctlTotal.GetData(.TotalPrint.IsLimitOn, _
                                     .TotalPrint.Limit, _
                                     objLimitSetting.TotalLimit)
                    ctlColor.GetData(.ColorPrint.IsLimitOn, _
                                     .ColorPrint.Limit, _
                                     objLimitSetting.ColorLimit)
                    ctlBw.GetData(.BwPrint.IsLimitOn, _
                                  .BwPrint.Limit, _
                                  objLimitSetting.BwLimit)
                End With
                objLimitSetting.ExecuteLimitSetting = 1
            Else
                ' With editing off, all three IsLimitOn flags are zeroed and ExecuteLimitSetting
                ' becomes 0. Limit values are left as they were.
                With objTrackSetting
                    .TotalPrint.IsLimitOn = 0
                    .ColorPrint.IsLimitOn = 0
                    .BwPrint.IsLimitOn = 0
                End With
                objLimitSetting.ExecuteLimitSetting = 0
            End If

            ' CheckBox.Checked is True for both Checked and Indeterminate. So an Indeterminate box
            ' yields blnClearCounter True but ExecuteCounterSetting 0, while Checked yields True
            ' and 1, and Unchecked yields False and 1.
            With chkClearCounter_Acs
                objLimitSetting.ClearCounterCheck.CheckState = .CheckState
                blnClearCounter = .Checked
                If .CheckState = CheckState.Indeterminate Then
                    objLimitSetting.ExecuteCounterSetting = 0
                Else
                    objLimitSetting.ExecuteCounterSetting = 1
                End If
            End With
        End Sub


        ''' <summary>
        ''' This is the user-setting form of GetData, with the same edit-box and clear-counter rules
        ''' as the track overload above.
        ''' </summary>
        Public Overloads Sub GetData(ByRef objUserSetting As CAuthUserSetting, _
                                        ByRef blnClearCounter As Boolean, _
                                        ByRef objLimitSetting As CLimitSetting)

            If chkEdit_Acs.CheckState = CheckState.Checked Then
                With objUserSetting
                    ctlTotal.GetData(.TotalPrint.IsLimitOn, _
                                     .TotalPrint.Limit, _
                                     objLimitSetting.TotalLimit)
                    ctlColor.GetData(.ColorPrint.IsLimitOn, _
                                     .ColorPrint.Limit, _
                                     objLimitSetting.ColorLimit)
                    ctlBw.GetData(.BwPrint.IsLimitOn, _
                                  .BwPrint.Limit, _
                                  objLimitSetting.BwLimit)
                End With
                objLimitSetting.ExecuteLimitSetting = 1
            Else
                With objUserSetting
                    .TotalPrint.IsLimitOn = 0
                    .ColorPrint.IsLimitOn = 0
                    .BwPrint.IsLimitOn = 0
                End With
                objLimitSetting.ExecuteLimitSetting = 0
            End If

            With chkClearCounter_Acs
                objLimitSetting.ClearCounterCheck.CheckState = .CheckState
                blnClearCounter = .Checked
                If .CheckState = CheckState.Indeterminate Then
                    objLimitSetting.ExecuteCounterSetting = 0
                Else
                    objLimitSetting.ExecuteCounterSetting = 1
                End If
            End With
        End Sub


#End Region

        ''' <summary>
        ''' m_IsMulti is True only after a SetData whose CLimitSetting.Equals was False. m_Setting
        ''' is True only during that SetData's loading, and both are read by the three
        ''' CheckedChanged handlers.
        ''' </summary>
        Private m_IsMulti As Boolean = False
        Private m_Setting As Boolean = False
        'すべて選択( ALL指定)の場合クリックで設定する制御を行う
        Private Sub ctlTotal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTotal.CheckedChanged
            ' Only the combination of a multi load still in progress skips the exclusion. In
            ' single mode the handlers act even while SetData fills the children.
            If m_IsMulti AndAlso m_Setting Then
                Return
            End If
            ' Turning Total on switches both Color and Bw off, so Total excludes both others.
            If ctlTotal.DoSetting Then
                ctlColor.DoSetting = False
                ctlBw.DoSetting = False
            End If
        End Sub
        'すべて選択( ALL指定)の場合クリックで設定する制御を行う
        Private Sub ctlColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlColor.CheckedChanged
            If m_IsMulti AndAlso m_Setting Then
                Return
            End If
            ' Color only switches Total off and leaves Bw alone. Turning on Color and then Bw
            ' leaves both on with Total off.
            If ctlColor.DoSetting Then
                ctlTotal.DoSetting = False
            End If
        End Sub
        'すべて選択( ALL指定)の場合クリックで設定する制御を行う
        Private Sub ctlBw_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBw.CheckedChanged
            If m_IsMulti AndAlso m_Setting Then
                Return
            End If
            ' This mirrors the Color handler: Bw on clears Total but never touches Color.
            If ctlBw.DoSetting Then
                ctlTotal.DoSetting = False
            End If
        End Sub

        ''' <summary>
        ''' This must run before SetData so that each child has its limit definition and shares the
        ''' tooltip with the two check boxes.
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As Auth.CTrackSetting, ByRef objToolTip As ToolTip)
            ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
            ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
            ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
            ' Each call appends "*:" to the current label text, so calling InitControl twice would
            ' show the suffix twice as "*:*:".
            Me.LabelLimitSetting = Me.LabelLimitSetting + "*:"

            UserComponent.CCheckBox.InitControl(Me.chkClearCounter_Acs, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
        End Sub
        ''' <summary>
        ''' This overload takes a CAuthUserSetting definition and performs the same initialisation
        ''' as the track overload.
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As Auth.CAuthUserSetting, ByRef objToolTip As ToolTip)
            ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
            ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
            ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
            Me.LabelLimitSetting = Me.LabelLimitSetting + "*:"

            UserComponent.CCheckBox.InitControl(Me.chkClearCounter_Acs, objToolTip)
            UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
        End Sub

        Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
            Me.SetEnabled()
        End Sub

        ''' <summary>
        ''' Enables the three children only when the edit box is Checked. Indeterminate has no case
        ''' here, so it leaves isEnable False just as Unchecked does.
        ''' </summary>
        Private Sub SetEnabled()
            Dim isEnable As Boolean = False
            Select Case chkEdit_Acs.CheckState
                Case CheckState.Checked
                    isEnable = True
                Case CheckState.Unchecked
                    isEnable = False
            End Select
            ctlTotal.Enabled = isEnable
            ctlColor.Enabled = isEnable
            ctlBw.Enabled = isEnable
        End Sub

        ''' <summary>
        ''' When editing is enabled, any child whose own check box is Indeterminate has IsLimitOn
        ''' for its kind set to 0 on objTrackSetting. Other kinds, and the whole setting when
        ''' editing is off, are left untouched.
        ''' </summary>
        Public Overloads Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)
            If chkEdit_Acs.CheckState = CheckState.Checked Then
                If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                    objTrackSetting.TotalPrint.IsLimitOn = 0
                End If
                If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                    objTrackSetting.ColorPrint.IsLimitOn = 0
                End If
                If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                    objTrackSetting.BwPrint.IsLimitOn = 0
                End If
            End If
        End Sub

        ''' <summary>
        ''' This follows the same rule as the track overload, applied to the three limit kinds of a
        ''' CAuthUserSetting.
        ''' </summary>
        Public Overloads Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)
            If chkEdit_Acs.CheckState = CheckState.Checked Then
                If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                    objUserSetting.TotalPrint.IsLimitOn = 0
                End If
                If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                    objUserSetting.ColorPrint.IsLimitOn = 0
                End If
                If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                    objUserSetting.BwPrint.IsLimitOn = 0
                End If
            End If
        End Sub
    End Class
End Namespace
