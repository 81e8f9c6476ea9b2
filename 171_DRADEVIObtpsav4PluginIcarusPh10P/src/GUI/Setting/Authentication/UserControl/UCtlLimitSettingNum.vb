' Plug-ins 176 and 035 compile this file too, with IT5PH42PLUGIN or DENEBRENNEVOPH10PLUGIN defined: V6.1.3's or V7.1's tracks and their own edit states.
Imports DRADEVIO.bt.psa.v2.Library.Combo
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.Parameter
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.Setting.Authentication.Parameter
#End If
Namespace GUI.Setting.Authentication.UserControl
''' <summary>
''' Edits a box number limit for a track or an authenticated user. It wraps an embedded limit
''' control (ctlBox) behind an edit check box. InitControl sets the input's minimum to the current
''' box count. SetData loads the stored limit and decides whether the check box is offered. GetData
''' writes the values back and sets a flag saying whether the box limit is to be executed. ctlBox is
''' enabled only while the edit check box is Checked, and CheckIndeterminate separately clears
''' IsLimitOn when the inner switch was left indeterminate. The CTrackSetting and CAuthUserSetting
''' overloads behave the same.
''' </summary>
Public Class UCtlLimitSettingNum

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

#End Region

#Region "Property"

    Public Property LabelLimitSetting() As String
        Get
            Return lblMaxValue.Text
        End Get
        Set(ByVal Value As String)
            lblMaxValue.Text = Value
        End Set
    End Property

    Public ReadOnly Property ControlBoxSetting() As UCtlLimitSetting
        Get
            Return ctlBox
        End Get
    End Property
#End Region

#Region "Function/Sub"
    ''' <summary>
    ''' Hides the embedded control's counter value and name labels, so this control's own
    ''' lblMaxValue acts as the caption.
    ''' </summary>
    Private Sub myInit()
        ctlBox.lblCounterValue.Visible = False
        ctlBox.lblName.Visible = False
        ctlBox.lblCounterValue.Visible = False
    End Sub

    ''' <summary>
    ''' When objBoxLimitSetting.Equals is set, the value is taken as is, so the edit box is ticked
    ''' and hidden. Otherwise the edit box is shown unticked, and ctlBox stays disabled until the
    ''' user ticks it. The box count is handed to ctlBox as text. SetEnabled is called explicitly
    ''' because CheckedChanged does not fire when the check state is already the one being assigned.
    ''' </summary>
    Public Sub SetData(ByVal objTrackSetting As CTrackSetting, ByVal objTrackSettingOriginal As CTrackSetting, ByVal objBoxLimitSetting As CBoxLimitSetting, ByVal intBoxCount As Integer)
        ''CTRACKSETTING
        ctlBox.SetData(objTrackSetting.BoxNumberLimit.IsLimitOn, objTrackSetting.BoxNumberLimit.Limit, "0", objBoxLimitSetting.BoxLimit, True, intBoxCount.ToString, True)
        If objBoxLimitSetting.Equals Then
            '等しい
            With chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            '等しくない
            With chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If

        '有効設定
        SetEnabled()
    End Sub

    ''' <summary>
    ''' Same as the CTrackSetting overload, but the limit is read from the user setting.
    ''' </summary>
    Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, ByVal objUserSettingOriginal As CAuthUserSetting, ByVal objBoxLimitSetting As CBoxLimitSetting, ByVal intBoxCount As Integer)
        ctlBox.SetData(objUserSetting.BoxNumberLimit.IsLimitOn, objUserSetting.BoxNumberLimit.Limit, "0", objBoxLimitSetting.BoxLimit, True, intBoxCount.ToString, True)
        If objBoxLimitSetting.Equals Then
            '等しい
            With chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
        '等しくない
            With chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If
        '有効設定
        SetEnabled()
    End Sub

    ''' <summary>
    ''' When ticked, ctlBox.GetData fills IsLimitOn, Limit and BoxLimit, and ExecuteBoxLimitSetting
    ''' is raised. When unticked, only IsLimitOn is cleared: Limit and BoxLimit keep whatever they
    ''' held, and ExecuteBoxLimitSetting is lowered.
    ''' </summary>
    Public Sub GetData(ByRef objTrackSetting As CTrackSetting, ByRef objBoxLimitSetting As CBoxLimitSetting)
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            ''CTRACKSETTING
            With objTrackSetting.BoxNumberLimit
                ctlBox.GetData(.IsLimitOn, .Limit, objBoxLimitSetting.BoxLimit)
            End With
            objBoxLimitSetting.ExecuteBoxLimitSetting = True
        Else
            With objTrackSetting.BoxNumberLimit
                .IsLimitOn = False
            End With
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the CTrackSetting overload for a user setting.
    ''' </summary>
    Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, ByRef objBoxLimitSetting As CBoxLimitSetting)
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            With objUserSetting.BoxNumberLimit
                ctlBox.GetData(.IsLimitOn, .Limit, objBoxLimitSetting.BoxLimit)
            End With
            objBoxLimitSetting.ExecuteBoxLimitSetting = True
        Else
            With objUserSetting.BoxNumberLimit
                .IsLimitOn = False
            End With
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If
    End Sub

    ''' <summary>
    ''' Min and MinLength are set on the item returned by Copy, not on objDefine's own item. Min
    ''' becomes the current box count and MinLength its number of digits, so 25 boxes gives Min "25"
    ''' and MinLength "2". The label gains a "*:" suffix on every call, so a second call would
    ''' append it twice.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CTrackSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)
        Dim objBoxDefine As CDefineItem = objDefine.BoxNumberLimit.Limit.Copy
        objBoxDefine.Min = intBoxCount.ToString
        objBoxDefine.MinLength = Len(intBoxCount.ToString).ToString
        ctlBox.InitControl(objBoxDefine, objToolTip)
        LabelLimitSetting = LabelLimitSetting + "*:"
    End Sub

    ''' <summary>
    ''' Same as the CTrackSetting overload, using the user-setting definition.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)
        Dim objBoxDefine As CDefineItem = objDefine.BoxNumberLimit.Limit.Copy
        objBoxDefine.Min = intBoxCount.ToString
        objBoxDefine.MinLength = Len(intBoxCount.ToString).ToString
        ctlBox.InitControl(objBoxDefine, objToolTip)
        LabelLimitSetting = LabelLimitSetting + "*:"
    End Sub

    ''' <summary>
    ''' Acts only while the edit box is ticked. An indeterminate inner switch then forces IsLimitOn
    ''' to False, overwriting whatever GetData wrote there.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            If ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.BoxNumberLimit.IsLimitOn = False
            End If
        End If
    End Sub

    Public Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            If ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.BoxNumberLimit.IsLimitOn = False
            End If
        End If
    End Sub
#End Region

#Region "Event"
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        SetEnabled()
    End Sub

    ''' <summary>
    ''' Indeterminate matches neither case, so boolEnable keeps its False default and ctlBox is
    ''' disabled.
    ''' </summary>
    Private Sub SetEnabled()
        Dim boolEnable As Boolean = False
        Select Case chkEdit_Acs.CheckState
            Case CheckState.Checked
                boolEnable = True
            Case CheckState.Unchecked
                boolEnable = False
        End Select
        'Disabled制御
        ctlBox.Enabled = boolEnable
    End Sub
#End Region

End Class
End Namespace
