' Lets the user edit one box-count limit for either a track setting or a user setting by wrapping
' an inner UCtlLimitSetting (ctlBox) behind an edit checkbox, chkEdit_Acs. InitControl prepares
' the inner control with a minimum taken from the current box count. SetData loads the limit and
' decides whether the edit checkbox is shown. GetData writes the limit back only while that
' checkbox is checked. The checkbox state sets ctlBox.Enabled through SetEnabled, both after
' SetData and on every CheckedChanged event, and each public method has a CTrackSetting overload
' and a CAuthUserSetting overload with the same body.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.Parameter

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlLimitSettingNum

#Region "Up"
    Public Sub New()
        InitializeComponent()
        ' myInit comes after InitializeComponent because it reaches into ctlBox's labels, and
        ' ctlBox is built by the designer code.
        myInit()
    End Sub
#End Region

#Region "変数"
#End Region

#Region "定数"
#End Region


#Region "Properties"
    Public Property LabelLimitSetting() As String
        Get
            Return Me.lblMaxValue.Text
        End Get

        Set(ByVal Value As String)
            Me.lblMaxValue.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Gives callers the same inner control that SetData, GetData and CheckIndeterminate work on.
    ''' </summary>
    Public ReadOnly Property ControlBoxSetting() As UCtlLimitSetting
        Get
            Return Me.ctlBox
        End Get
    End Property
#End Region

#Region "SetData"
    ''' <summary>
    ''' updated BUI
    ''' </summary>
    ''' <param name="objTrackSetting"></param>
    ''' <remarks>objTrackSettingOriginal as New variable</remarks>
    Public Sub SetData(ByVal objTrackSetting As CTrackSetting, _
                        ByVal objTrackSettingOriginal As CTrackSetting, _
                        ByVal objBoxLimitSetting As CBoxLimitSetting, _
                        ByVal intBoxCount As Integer)

        'Box組織利用の上限値設定
        'When Me.chkEdit_Acs.CheckState = CheckState.Unchecked, Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate => don't set to setting object
        Me.ctlBox.SetData(objTrackSetting.BoxNumberLimit.IsLimitOn, _
                            objTrackSetting.BoxNumberLimit.Limit, _
                            "0", _
                            objBoxLimitSetting.BoxLimit, _
                            True, _
                            intBoxCount.ToString, _
                            True)


        ' When Equals is True, the edit checkbox is forced on and hidden, so the limit is always
        ' editable. Otherwise it starts unchecked and visible, and the user must tick it before
        ' ctlBox is enabled and before GetData writes anything back.
        If objBoxLimitSetting.Equals Then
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
        ' Called directly because setting CheckState to the value it already has raises no
        ' CheckedChanged, which would leave ctlBox.Enabled out of step.
        SetEnabled()

    End Sub

    ''' <summary>
    ''' updated BUI
    ''' </summary>
    ''' <param name="objUserSetting"></param>
    ''' <remarks>objUserSettingOriginal as New variable</remarks>
    Public Sub SetData(ByVal objUserSetting As CAuthUserSetting, _
                        ByVal objUserSettingOriginal As CAuthUserSetting, _
                        ByVal objBoxLimitSetting As CBoxLimitSetting, _
                        ByVal intBoxCount As Integer)

        'Box組織利用の上限値設定
        'When Me.chkEdit_Acs.CheckState = CheckState.Unchecked, Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate => don't set to setting object
        Me.ctlBox.SetData(objUserSetting.BoxNumberLimit.IsLimitOn, _
                            objUserSetting.BoxNumberLimit.Limit, _
                            "0", _
                            objBoxLimitSetting.BoxLimit, _
                            True, _
                            intBoxCount.ToString, _
                            True)


        ' Same branching as the CTrackSetting overload, applied to the user setting's
        ' BoxNumberLimit.
        If objBoxLimitSetting.Equals Then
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

#End Region

#Region "GetData"
    ''' <summary>
    ''' While chkEdit_Acs is Checked, IsLimitOn, Limit and BoxLimit go to ctlBox.GetData and
    ''' ExecuteBoxLimitSetting becomes True. Otherwise only IsLimitOn is cleared and
    ''' ExecuteBoxLimitSetting set False, and Limit and BoxLimit keep whatever they held.
    ''' </summary>
    Public Sub GetData(ByRef objTrackSetting As CTrackSetting, ByRef objBoxLimitSetting As CBoxLimitSetting)

        'Box組織利用の上限値設定
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            With objTrackSetting.BoxNumberLimit
                Me.ctlBox.GetData(.IsLimitOn, _
                                    .Limit, _
                                    objBoxLimitSetting.BoxLimit)
            End With
            objBoxLimitSetting.ExecuteBoxLimitSetting = True
        Else
            objTrackSetting.BoxNumberLimit.IsLimitOn = False
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If

    End Sub

    ''' <summary>
    ''' Same rules as the CTrackSetting overload, applied to a user setting.
    ''' </summary>
    Public Sub GetData(ByRef objUserSetting As CAuthUserSetting, ByRef objBoxLimitSetting As CBoxLimitSetting)

        'Box組織利用の上限値設定
        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            With objUserSetting.BoxNumberLimit
                Me.ctlBox.GetData(.IsLimitOn, _
                                    .Limit, _
                                    objBoxLimitSetting.BoxLimit)
            End With
            objBoxLimitSetting.ExecuteBoxLimitSetting = True
        Else
            objUserSetting.BoxNumberLimit.IsLimitOn = False
            objBoxLimitSetting.ExecuteBoxLimitSetting = False
        End If

    End Sub

#End Region

#Region "InitControl"
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CTrackSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)

        ' Min and MinLength are changed on the item returned by Copy(), not on objDefine's own
        ' item. For example, intBoxCount 25 gives Min "25" and MinLength "2", the digit count of
        ' that text.
        Dim objLimit As Define.Objects.Defines.Parameter.CDefineItem = objDefine.BoxNumberLimit.Limit.Copy()

        objLimit.Min = intBoxCount.ToString
        objLimit.MinLength = Len(intBoxCount.ToString).ToString

        'Box組織利用の上限値設定
        Me.ctlBox.InitControl(objLimit, objToolTip)

        ' Each call appends "*:" again, so one call per instance gives a single suffix.
        Me.LabelLimitSetting = Me.LabelLimitSetting + "*:"

    End Sub


    ''' <summary>
    ''' Same as the CTrackSetting overload, taking the limit definition from a user-setting define.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, ByVal intBoxCount As Integer, ByRef objToolTip As ToolTip)

        Dim objLimit As Define.Objects.Defines.Parameter.CDefineItem = objDefine.BoxNumberLimit.Limit.Copy()

        objLimit.Min = intBoxCount.ToString
        objLimit.MinLength = Len(intBoxCount.ToString).ToString

        'Box組織利用の上限値設定
        Me.ctlBox.InitControl(objLimit, objToolTip)

        Me.LabelLimitSetting = Me.LabelLimitSetting + "*:"

    End Sub

#End Region

#Region "Events"

#Region "chkEdit_Acs_CheckedChanged"
    ''' <summary>
    ''' Keeps ctlBox.Enabled in step with the edit checkbox whenever the user ticks or clears it.
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        Me.SetEnabled()

    End Sub

#End Region

#End Region

#Region "Private"

#Region "SetEnabled"
    Private Sub SetEnabled()
        ' Only Checked enables ctlBox; because blnEnable starts False, Unchecked or any other
        ' state, such as Indeterminate, leaves it disabled.
        Dim blnEnable As Boolean = False
        Select Case Me.chkEdit_Acs.CheckState
            Case CheckState.Checked
                blnEnable = True

            Case CheckState.Unchecked
                blnEnable = False

        End Select

        Me.ctlBox.Enabled = blnEnable
    End Sub
#End Region

#Region "CheckIndeterminate"
    ''' <summary>
    ''' When editing is on but the inner chkSetting_Acs is Indeterminate, IsLimitOn is forced False.
    ''' With editing off, or with the inner box Checked or Unchecked, the setting is left unchanged.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)

        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            If Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.BoxNumberLimit.IsLimitOn = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same check as the CTrackSetting overload, applied to a user setting.
    ''' </summary>
    Public Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)

        If Me.chkEdit_Acs.CheckState = CheckState.Checked Then
            If Me.ctlBox.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.BoxNumberLimit.IsLimitOn = False
            End If
        End If

    End Sub

#End Region

#Region "myInit"
    ''' <summary>
    ''' Hides the inner control's lblName and lblCounterValue, leaving this control's own
    ''' lblMaxValue as the visible caption.
    ''' </summary>
    Private Sub myInit()
        With Me.ctlBox
            .lblCounterValue.Visible = False
            .lblName.Visible = False
            .lblCounterValue.Visible = False
        End With
    End Sub

#End Region
#End Region

End Class
End Namespace
