' A user control that pairs an enable checkbox with an embedded time-range control to edit lunch
' time, weekly timer and learning timer settings. SetData loads a setting object into both
' controls and records its starting state, and GetData writes the edited state back into a
' caller's object. GetValue and GetValueLearningTimer chain GetData into CreateValueList to build
' the comma-separated parameter string. GetText and GetTextLearningTimer depend on the values
' InitControl stores, and edits in either child control are passed on through DataChanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DRADEVIO.PsCommonFunction.bt.psa.v4.PluginAppInterface.messagemanager
Namespace GUI.MdiChild.AdminSetting.UserControl
Public Class UCtlAdminCheckTimeRange

    ''' <summary>
    ''' Raised both when the checkbox is toggled and when the range control reports a change, always
    ''' with this control as sender.
    ''' </summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Text that GetText returns while the checkbox is unchecked.
    ''' </summary>
    Private myDisableValue As String
    Private myParameterInfo As CParameterInfo
    Private myDispSpread As CConst.DoDispValueOnSpread
    ''' <summary>
    ''' Checkbox state seen by the last lunch or weekly SetData. GetData reports this instead of the
    ''' live checkbox while the control is disabled, so a disabled control leaves IsEnable as it was
    ''' loaded.
    ''' </summary>
    Private myCheckInit As Boolean

    ''' <summary>
    ''' Snapshot taken by the weekly SetData, which GetData compares against to decide IsEditFlag.
    ''' </summary>
    Private myInitWeeklyTimerSetting As CWeeklyTimerSetting

    ''' <summary>
    ''' Copy of the learning timer taken when it is loaded.
    ''' </summary>
    Private myInitLearningTimer As CLearningTimer


#Region " コンストラクタ "

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit()
    End Sub

#End Region

#Region " myInit :初期化 "
    Private Sub myInit()

        '初期化時、データを持っていないため、設定しない。


    End Sub

#End Region


#Region " チェックボックスのテキスト "
    Public Property CheckText() As String
        Get
            Return chkData_Acs.Text
        End Get
        Set(ByVal Value As String)
            chkData_Acs.Text = Value
        End Set
    End Property
#End Region

#Region " 範囲：オン時間のタイトル "
    Public Property TitleOnTime() As String
        Get
            Return ctlTimeRange.lblOnTime_Acs.Text
        End Get
        Set(ByVal Value As String)
            ctlTimeRange.lblOnTime_Acs.Text = Value
        End Set
    End Property
#End Region

#Region " 範囲：オフ時間のタイトル "
    Public Property TitleOffTime() As String
        Get
            Return ctlTimeRange.lblOffTime_Acs.Text
        End Get
        Set(ByVal Value As String)
            ctlTimeRange.lblOffTime_Acs.Text = Value
        End Set
    End Property
#End Region

#Region " 説明文 "
    Public Property HelpText() As String
        Get
            Return Me.lblDetail.Text
        End Get
        Set(ByVal Value As String)
            Me.lblDetail.Text = Value
        End Set
    End Property
#End Region

    ''' <summary>　ランチ時間設定</summary>
    ''' <param name="_LunchTime"></param>
    ''' <remarks></remarks>
    Public Sub SetData(ByVal _LunchTime As CLunchTime)

        ' Assigning Checked raises CheckedChanged when the value differs, so loading data can
        ' itself fire DataChanged.
        Me.chkData_Acs.Checked = _LunchTime.IsEnable
        myCheckInit = _LunchTime.IsEnable

        Me.ctlTimeRange.SetData(_LunchTime)

        ' Called explicitly because CheckedChanged does not fire when the loaded flag equals the
        ' current check state.
        Call SetControlEnabled(_LunchTime.IsEnable)

    End Sub

    ''' <summary>　週間タイマー設定</summary>
    ''' <param name="_WeeklyTimerSetting"></param>
    ''' <remarks></remarks>
    Public Sub SetData(ByVal _WeeklyTimerSetting As CWeeklyTimerSetting)

        Me.chkData_Acs.Checked = _WeeklyTimerSetting.IsEnable
        myCheckInit = _WeeklyTimerSetting.IsEnable
        ' The copy is kept apart from the caller's object, so later edits to that object do not
        ' alter the baseline used for IsEditFlag.
        myInitWeeklyTimerSetting = _WeeklyTimerSetting.Copy

        Me.ctlTimeRange.SetData(_WeeklyTimerSetting)

        Call SetControlEnabled(_WeeklyTimerSetting.IsEnable)
    End Sub

    ''' <summary>　学習時間設定</summary>
    ''' <param name="_LearningTimer"></param>
    ''' <remarks></remarks>
    Public Sub SetData(ByVal _LearningTimer As CLearningTimer)

        '初期値として保存しておく
        myInitLearningTimer = _LearningTimer.Copy

        Me.ctlTimeRange.SetData(_LearningTimer)

        ' Learning timers have no enable flag, so the range is always editable and the checkbox is
        ' left untouched.
        Call SetControlEnabled(True)

    End Sub


    Public Sub GetData(ByRef _LunchTime As CLunchTime)
        ' The flag is taken from the checkbox only while this control is enabled; otherwise the
        ' value from SetData is returned.
        If Me.Enabled Then
            _LunchTime.IsEnable = Me.chkData_Acs.Checked
        Else
            _LunchTime.IsEnable = myCheckInit
        End If
        Me.ctlTimeRange.GetData(_LunchTime)

    End Sub


    ''' <summary>　週間タイマー設定</summary>
    ''' <param name="_WeeklyTimerSetting"></param>
    ''' <remarks></remarks>
    Public Sub GetData(ByRef _WeeklyTimerSetting As CWeeklyTimerSetting)

        If Me.Enabled Then
            _WeeklyTimerSetting.IsEnable = Me.chkData_Acs.Checked
        Else
            _WeeklyTimerSetting.IsEnable = myCheckInit
        End If
        ' After the range values are copied in, the whole object is compared with the snapshot
        ' from SetData. Any difference, as judged by CWeeklyTimerSetting.Equals, marks the setting
        ' as edited.
        Me.ctlTimeRange.GetData(_WeeklyTimerSetting)

        '2008/05/15 追加（Start）
        '編集フラグ（起動後のデータをの変更をチェック）

        If _WeeklyTimerSetting.Equals(myInitWeeklyTimerSetting) Then
            _WeeklyTimerSetting.IsEditFlag = False
        Else
            _WeeklyTimerSetting.IsEditFlag = True
        End If

    End Sub


    ''' <summary>　学習時間設定</summary>
    ''' <param name="_LearningTimerSetting"></param>
    ''' <remarks></remarks>
    Public Sub GetData(ByRef _LearningTimerSetting As CLearningTimer)

        Me.ctlTimeRange.GetData(_LearningTimerSetting)

    End Sub


    ''' <summary>スプレッドに書くため用にテキスト化する</summary>
    Public Function GetText() As String
        ' The value is shown when the control is enabled or the spread is set to display values
        ' anyway. A checked box gives the range text and an unchecked one gives myDisableValue.
        ' Disabled with display off gives the parameter's no-setting message.
        If (Me.Enabled = True) Or CConst.GetDoDispValueOnSpread(myDispSpread) Then
            If chkData_Acs.Checked Then
                Return Me.ctlTimeRange.GetText()
            Else
                Return myDisableValue
            End If
        Else
            Return myParameterInfo.GetNoSettingMessage
        End If
    End Function


    Public Function GetTextLearningTimer() As String
        ' Ignores both the checkbox and Enabled, and depends only on the display setting given to
        ' InitControl.
        If CConst.GetDoDispValueOnSpread(myDispSpread) Then
            Return Me.ctlTimeRange.GetText()
        Else
            Return myParameterInfo.GetNoSettingMessage
        End If
    End Function

#Region " CreateValueList "
    ''' <summary>　データをパラメータ設値を作成してReturnする　</summary>
    ''' <param name="_LunchTime"></param>
    ''' <returns>パラメータをカンマで区切る "on-off"</returns>
    ''' <remarks></remarks>
    Public Function CreateValueList(ByVal _LunchTime As CLunchTime) As String
        ' Enabled gives "True," followed by the range string built from the on and off time
        ' strings. Disabled returns only the Boolean, which converts to "False".
        With _LunchTime
            If .IsEnable = True Then
                Dim strOnTime As String = UCtlAdminTimeSetting.CreateValueList(.OnTime.HourValue, .OnTime.MinuteValue)
                Dim strOffTime As String = UCtlAdminTimeSetting.CreateValueList(.OffTime.HourValue, .OffTime.MinuteValue)
                Return .IsEnable & "," & UCtlAdminTimeRangeSetting.CreateValueList(strOnTime, strOffTime)
            Else
                Return .IsEnable
            End If
        End With
    End Function
#End Region


#Region " CreateValueList "

    ''' <summary>
    ''' Produces the same "True,&lt;range&gt;" or "False" format as the lunch-time overload.
    ''' </summary>
    Public Function CreateValueList(ByVal _WeeklyTimerSetting As CWeeklyTimerSetting) As String
        With _WeeklyTimerSetting
            If .IsEnable = True Then
                Dim strOnTime As String = UCtlAdminTimeSetting.CreateValueList(.OnTime.HourValue, .OnTime.MinuteValue)
                Dim strOffTime As String = UCtlAdminTimeSetting.CreateValueList(.OffTime.HourValue, .OffTime.MinuteValue)
                Return .IsEnable & "," & UCtlAdminTimeRangeSetting.CreateValueList(strOnTime, strOffTime)
            Else
                Return .IsEnable
            End If
        End With
    End Function
#End Region

#Region " CreateValueList "
    ''' <summary>　データをパラメータ設値を作成してReturnする　</summary>
    ''' <param name="_LearningTimerSetting"></param>
    ''' <returns>パラメータをカンマで区切る "on-off"</returns>
    ''' <remarks></remarks>
    Public Function CreateValueList(ByVal _LearningTimerSetting As CLearningTimer) As String

        ' Learning timers carry no enable flag, so the string is only the range, with no "True,"
        ' prefix.
        With _LearningTimerSetting
            Dim strOnTime As String = UCtlAdminTimeSetting.CreateValueList(.OnTime.HourValue, .OnTime.MinuteValue)
            Dim strOffTime As String = UCtlAdminTimeSetting.CreateValueList(.OffTime.HourValue, .OffTime.MinuteValue)
            Return UCtlAdminTimeRangeSetting.CreateValueList(strOnTime, strOffTime)
        End With
    End Function
#End Region

#Region " SetControlEnabled "
    Private Sub SetControlEnabled(ByVal blnEnabled As Boolean)
        ' Only the range control is toggled; the checkbox stays usable so the user can enable the
        ' range again.
        ctlTimeRange.Enabled = blnEnabled
    End Sub
#End Region


#Region " GetValue "
    ''' <summary>
    ''' Builds a fresh object and fills it from the controls, so the result reflects the current
    ''' screen state rather than the object given to SetData. True selects the lunch format and
    ''' False the weekly one.
    ''' </summary>
    Public Function GetValue(ByVal blnLunchTime As Boolean) As String
        If blnLunchTime Then
            Dim _LunchTime As New CLunchTime

            Call Me.GetData(_LunchTime)
            Return Me.CreateValueList(_LunchTime)
        Else
            Dim _WeeklyTimerSetting As New CWeeklyTimerSetting

            ' The weekly GetData also sets IsEditFlag, but that flag is not part of the returned
            ' string.
            Call Me.GetData(_WeeklyTimerSetting)
            Return Me.CreateValueList(_WeeklyTimerSetting)
        End If
    End Function
#End Region

#Region " GetValueLearningTimer "
    Public Function GetValueLearningTimer() As String
        Dim _LearningTimer As New CLearningTimer

        Call Me.GetData(_LearningTimer)
        Return Me.CreateValueList(_LearningTimer)
    End Function
#End Region

#Region " チェックボックス  CheckedChanged "
    Private Sub chkData_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkData_Acs.CheckedChanged
        ' Keeps the range control's enabled state tied to the checkbox before notifying listeners.
        Call SetControlEnabled(chkData_Acs.Checked)
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

#Region " ctlTimeRange_DataChanged "
    Private Sub ctlTimeRange_DataChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTimeRange.DataChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region


#Region " Initialize Contorl "
    ''' <summary>
    ''' Must run before GetText or GetTextLearningTimer, since they read the disable text, parameter
    ''' info and display mode stored here. The same ToolTip, parameter info and display mode are
    ''' handed on to the range control.
    ''' </summary>
    Public Sub InitControl(ByVal strDisableValue As String, ByRef objToolTip As ToolTip, ByVal objParameterInfo As CParameterInfo, Optional ByVal enmDispSpread As CConst.DoDispValueOnSpread = CConst.DoDispValueOnSpread.Yes)

        myDisableValue = strDisableValue

        myParameterInfo = objParameterInfo
        myDispSpread = enmDispSpread

        Call CCheckBox.InitControl(chkData_Acs, objToolTip)
        ctlTimeRange.InitControl(objToolTip, myParameterInfo, myDispSpread)
    End Sub
#End Region


End Class

End Namespace
