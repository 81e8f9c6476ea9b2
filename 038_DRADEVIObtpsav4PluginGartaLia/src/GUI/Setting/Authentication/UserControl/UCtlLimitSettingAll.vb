' Combines three UCtlLimitSetting children (total, color, black-and-white) with a counter-clear
' checkbox and an edit checkbox into one panel for print limits. It works with either an ID-card
' CTrackSetting or a CAuthUserSetting through paired overloads. InitControl gives each child its
' limit definition and the shared tooltip, SetData loads current, original and counter values, and
' GetData writes the edited values and execution flags back into the caller's objects. The edit
' checkbox gates everything: SetEnabled enables the children only when it is Checked, and GetData
' reads them only then. The CheckedChanged handlers keep the total limit exclusive of the color
' and black-and-white limits.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports C = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Auth
Imports CLimitSetting = DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.Parameter.CLimitSetting

Namespace GUI.Setting.Authentication.UserControl
    ''' <summary>制限項目設定コントロール</summary>
    Public Class UCtlLimitSettingAll
        Inherits System.Windows.Forms.UserControl

#Region " 制限項目(その他) Property "

        ''' <summary>
        ''' Passes straight through to lblCurrentMaxValue.Text with no conversion or validation; the
        ''' two label properties below work the same way on their own labels.
        ''' </summary>
        Public Property LabelLimitValue() As String
            Set(ByVal value As String)
                lblCurrentMaxValue.Text = value
            End Set
            Get
                Return lblCurrentMaxValue.Text
            End Get
        End Property

        Public Property LabelLimitSetting() As String
            Set(ByVal value As String)
                lblMaxValue.Text = value
            End Set
            Get
                Return lblMaxValue.Text
            End Get
        End Property

        Public Property LabelCounterValue() As String
            Set(ByVal value As String)
                lblCounterValue.Text = value
            End Set
            Get
                Return lblCounterValue.Text
            End Get
        End Property

        ''' <summary>
        ''' Returns the child control itself, so callers can read or change its state directly
        ''' rather than through a copy.
        ''' </summary>
        Public ReadOnly Property ControlTotalSetting() As UCtlLimitSetting
            Get
                Return ctlTotal
            End Get
        End Property

        Public ReadOnly Property ControlColorSetting() As UCtlLimitSetting
            Get
                Return ctlColor
            End Get
        End Property

        Public ReadOnly Property ControlBwSetting() As UCtlLimitSetting
            Get
                Return ctlBw
            End Get
        End Property

#End Region

#Region " Method "

        ' IDカードユーザー用
        Public Sub SetData(ByVal objTrackSetting As CTrackSetting, ByVal objTrackCounter As CTrackCounter, ByVal blnClearCounter As Boolean, ByVal objTrackSettingOriginal As CTrackSetting, ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean, ByVal objColorManage As CUserAndTrack)
            ' 指定カード情報の設定
            ctlTotal.SetData(objTrackSetting.TotalPrint.IsLimitOn, objTrackSetting.TotalPrint.Limit, objTrackCounter.TotalCounter, objLimitSetting.TotalLimit, objTrackSettingOriginal.TotalPrint.IsLimitOn, objTrackSettingOriginal.TotalPrint.Limit, objIsDisplaly)
            ' Unlike the total counter, the color and black-and-white counters come from
            ' ColorCounter and BwCounter evaluated with objColorManage, so those displayed counts
            ' depend on that argument.
            ctlColor.SetData(objTrackSetting.ColorPrint.IsLimitOn, objTrackSetting.ColorPrint.Limit, objTrackCounter.ColorCounter(objColorManage), objLimitSetting.ColorLimit, objTrackSettingOriginal.ColorPrint.IsLimitOn, objTrackSettingOriginal.ColorPrint.Limit, objIsDisplaly)
            ctlBw.SetData(objTrackSetting.BwPrint.IsLimitOn, objTrackSetting.BwPrint.Limit, objTrackCounter.BwCounter(objColorManage), objLimitSetting.BwLimit, objTrackSettingOriginal.BwPrint.IsLimitOn, objTrackSettingOriginal.BwPrint.Limit, objIsDisplaly)

            ' カウンタクリアのセット　-----------------------------------------------------------start
            If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
                ' A tri-state taken from the shared limit setting takes priority: when it is
                ' Indeterminate, blnClearCounter is ignored, and GetData later turns that state
                ' into ExecuteCounterSetting = False.
                chkClearCounter_Acs.CheckState = CheckState.Indeterminate
            Else
                chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
            End If
            ' カウンタクリアのセット　-----------------------------------------------------------end

            If objLimitSetting.Equals Then
                ' When objLimitSetting.Equals is true, the edit box is forced to Checked and
                ' hidden, so the limits are always editable. Otherwise it starts Unchecked and
                ' visible, which leaves the three children disabled until the user ticks it.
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
            ' Called explicitly so the children's Enabled state matches the edit box even when the
            ' assignments above left its Checked value unchanged and so raised no CheckedChanged
            ' event.
            SetEnabled()
        End Sub

        ' ユーザー認証オプション、ソフトウェアHDD管理オプション用
        Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, ByVal objUserCounter As CAuthCounter, ByVal blnClearCounter As Boolean, ByVal objUserSettingOriginal As CAuthUserSetting, ByVal objLimitSetting As CLimitSetting, ByVal objIsDisplaly As Boolean, ByVal objColorManage As CUserAndTrack)
            ' 指定カード情報の設定
            ctlTotal.SetData(objUserSetting.TotalPrint.IsLimitOn, objUserSetting.TotalPrint.Limit, objUserCounter.TotalCounter, objLimitSetting.TotalLimit, objUserSettingOriginal.TotalPrint.IsLimitOn, objUserSettingOriginal.TotalPrint.Limit, objIsDisplaly)
            ' Same steps as the ID-card overload with different source types; a change to either
            ' overload has to be made to both.
            ctlColor.SetData(objUserSetting.ColorPrint.IsLimitOn, objUserSetting.ColorPrint.Limit, objUserCounter.ColorCounter(objColorManage), objLimitSetting.ColorLimit, objUserSettingOriginal.ColorPrint.IsLimitOn, objUserSettingOriginal.ColorPrint.Limit, objIsDisplaly)
            ctlBw.SetData(objUserSetting.BwPrint.IsLimitOn, objUserSetting.BwPrint.Limit, objUserCounter.BwCounter(objColorManage), objLimitSetting.BwLimit, objUserSettingOriginal.BwPrint.IsLimitOn, objUserSettingOriginal.BwPrint.Limit, objIsDisplaly)

            ' カウンタクリアのセット　-----------------------------------------------------------start
            If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
                chkClearCounter_Acs.CheckState = CheckState.Indeterminate
            Else
                chkClearCounter_Acs.CheckState = If(blnClearCounter, CheckState.Checked, CheckState.Unchecked)
            End If
            ' カウンタクリアのセット　-----------------------------------------------------------end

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
            SetEnabled()
        End Sub

        ' IDカードユーザー用
        Public Sub GetData(ByRef objTrackSetting As CTrackSetting, ByRef blnClearCounter As Boolean, ByRef objLimitSetting As CLimitSetting)
            ' Only a Checked edit box copies the children's values into the setting and the limit
            ' object and sets ExecuteLimitSetting to True. Otherwise all three IsLimitOn flags are
            ' forced to False and ExecuteLimitSetting to False, while the Limit values are left as
            ' they were.
            If chkEdit_Acs.CheckState = CheckState.Checked Then
                With objTrackSetting
                    ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                    ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                    ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
                End With
                objLimitSetting.ExecuteLimitSetting = True
            Else
                With objTrackSetting
                    .TotalPrint.IsLimitOn = False
                    .ColorPrint.IsLimitOn = False
                    .BwPrint.IsLimitOn = False
                End With
                objLimitSetting.ExecuteLimitSetting = False
            End If

            With chkClearCounter_Acs
                ' The raw tri-state is stored, but CheckBox.Checked is True for both Checked and
                ' Indeterminate. For an Indeterminate box, blnClearCounter is therefore True while
                ' ExecuteCounterSetting is False, so the flag alone does not mean a clear was
                ' requested.
                objLimitSetting.ClearCounterCheck.CheckState = .CheckState
                blnClearCounter = .Checked
                If .CheckState = CheckState.Indeterminate Then
                    objLimitSetting.ExecuteCounterSetting = False
                Else
                    objLimitSetting.ExecuteCounterSetting = True
                End If
            End With
        End Sub

        ' ユーザー認証オプション、ソフトウェアHDD管理オプション用
        Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, ByRef blnClearCounter As Boolean, ByRef objLimitSetting As CLimitSetting)
            ' Mirrors the ID-card GetData for CAuthUserSetting. It is read only when the edit box
            ' is Checked, and the limit flags are cleared otherwise.
            If chkEdit_Acs.CheckState = CheckState.Checked Then
                With objUserSetting
                    ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                    ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                    ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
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

            With chkClearCounter_Acs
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

#Region " Event "

        ''' <summary>
        ''' Turning total on clears both color and black-and-white, and turning either of those on
        ''' clears total. Color and black-and-white can therefore be on together but never with
        ''' total. Setting DoSetting to False may raise the other child's event, but each handler
        ''' acts only when its own DoSetting is True, so the chain stops there.
        ''' </summary>
        Private Sub ctlTotal_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ctlTotal.CheckedChanged
            If ctlTotal.DoSetting Then
                ctlColor.DoSetting = False
                ctlBw.DoSetting = False
            End If
        End Sub

        ''' <summary>
        ''' Enabling a color limit switches off the total limit; the black-and-white limit is left
        ''' as it is.
        ''' </summary>
        Private Sub ctlColor_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ctlColor.CheckedChanged
            If ctlColor.DoSetting Then
                ctlTotal.DoSetting = False
            End If
        End Sub

        ''' <summary>
        ''' Enabling a black-and-white limit switches off the total limit; the color limit is left
        ''' as it is.
        ''' </summary>
        Private Sub ctlBw_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ctlBw.CheckedChanged
            If ctlBw.DoSetting Then
                ctlTotal.DoSetting = False
            End If
        End Sub
#End Region

#Region " InitControl "
        ''' <summary>
        ''' Hands each child its Limit definition from objDefine and the shared tooltip. Each call
        ''' also appends "*:" to lblMaxValue, so a label "Max" becomes "Max*:" after one call and
        ''' "Max*:*:" after two; the method is meant to run once per control.
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As C.CTrackSetting, ByRef objToolTip As ToolTip)
            ' 制限項目設定_トータル
            ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)

            ' 制限項目設定_カラー
            ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)

            ' 制限項目設定_ブラック
            ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)

            ' 最大値ラベル
            LabelLimitSetting = LabelLimitSetting + "*:"

            ' カウンタクリア
            UserComponent.CCheckBox.InitControl(chkClearCounter_Acs, objToolTip)

            ' 編集する
            UserComponent.CCheckBox.InitControl(chkEdit_Acs, objToolTip)
        End Sub
        ''' <summary>
        ''' Same set-up as the ID-card overload, with limit definitions taken from the
        ''' authentication user setting definition.
        ''' </summary>
        Public Sub InitControl(ByVal objDefine As C.CAuthUserSetting, ByRef objToolTip As ToolTip)
            ' 制限項目設定_トータル
            ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)

            ' 制限項目設定_カラー
            ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)

            ' 制限項目設定_ブラック
            ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)

            ' 最大値ラベル
            LabelLimitSetting = LabelLimitSetting + "*:"

            ' カウンタクリア
            UserComponent.CCheckBox.InitControl(chkClearCounter_Acs, objToolTip)

            ' 編集する
            UserComponent.CCheckBox.InitControl(chkEdit_Acs, objToolTip)
        End Sub
#End Region

#Region " Privete Method "

        ''' <summary>
        ''' A user toggle recomputes which children are editable.
        ''' </summary>
        Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEdit_Acs.CheckedChanged
            SetEnabled()
        End Sub

        Private Sub SetEnabled()

            ' Indeterminate has no Case, so DoSetting stays False and the children are disabled.
            ' This matches GetData, which reads them only when the edit box is exactly Checked.
            Dim DoSetting = False
            Select Case chkEdit_Acs.CheckState
                Case CheckState.Checked
                    DoSetting = True
                Case CheckState.Unchecked
                    DoSetting = False
            End Select

            ctlTotal.Enabled = DoSetting
            ctlColor.Enabled = DoSetting
            ctlBw.Enabled = DoSetting
        End Sub

        ' IDカードユーザー用
        Public Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)
            ' Runs only while editing. Any child whose own checkbox is Indeterminate has the
            ' matching IsLimitOn forced to False, so a mixed state is not saved as an enabled
            ' limit. When the edit box is not Checked, the setting is left unchanged.
            If chkEdit_Acs.CheckState = CheckState.Checked Then
                With objTrackSetting
                    If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then .TotalPrint.IsLimitOn = False
                    If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then .ColorPrint.IsLimitOn = False
                    If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then .BwPrint.IsLimitOn = False
                End With
            End If
        End Sub

        ' ユーザー認証オプション、ソフトウェアHDD管理オプション用
        Public Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)
            ' Same Indeterminate clean-up as the ID-card overload, applied to the authentication
            ' user setting.
            If chkEdit_Acs.CheckState = CheckState.Checked Then
                With objUserSetting
                    If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then .TotalPrint.IsLimitOn = False
                    If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then .ColorPrint.IsLimitOn = False
                    If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then .BwPrint.IsLimitOn = False
                End With
            End If
        End Sub
#End Region


    End Class
End Namespace
