' Shows a user's administrator and box-administrator rights as two check boxes, with a third edit
' check box that turns editing of them on or off, and hands the chosen values back to the caller.
' SetData must run first: it records the incoming IsAdmin and IsBoxAdmin values and decides which
' boxes are checked, indeterminate or disabled. GetData, GetAdminValue and GetBoxAdminValue later
' either read the boxes or fall back to those recorded values. Toggling either rights box raises
' DataChanged.
Namespace GUI.MdiChild.AuthSetting.UserControl
Public Class UCtlEmpowermentAuthority

    Public Event DataChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private myParameterInfo As CParameterInfo
    ''' <summary>
    ''' Snapshot taken by SetData and returned whenever the control is disabled or, in GetData, when
    ''' the edit box is off.
    ''' </summary>
    Private myOriginalAdminCheck As Boolean
    Private myOriginalBoxAdminCheck As Boolean

#Region "Public Property"

    ''' <summary>
    ''' TitleText and GetAdminText both read and write the same chkAdmin_Acs text, so setting one
    ''' changes what the other returns.
    ''' </summary>
    Public Property TitleText() As String
        Get
            Return chkAdmin_Acs.Text
        End Get
        Set(ByVal value As String)
            chkAdmin_Acs.Text = value
        End Set
    End Property

    Public Property GetAdminText() As String
        Get
            Return chkAdmin_Acs.Text
        End Get
        Set(ByVal value As String)
            chkAdmin_Acs.Text = value
        End Set
    End Property

    Public Property GetBoxAdminText() As String
        Get
            Return chkBoxAdmin_Acs.Text
        End Get
        Set(ByVal value As String)
            chkBoxAdmin_Acs.Text = value
        End Set
    End Property

#End Region

#Region "Public Method"

    Public Sub SetData(ByVal _CheckedAdminState As Setting.Authentication.Parameter.CCheckBox, _
                      ByVal _CheckedBoxAdminState As Setting.Authentication.Parameter.CCheckBox, _
                      ByVal _CheckData As DataObjectV65.Device.UserAuth.Parameter.CEmpowermentAuthority, _
                      ByVal _Enabled As Boolean, _
                      ByVal m_device As DataObjectV65.CDevice)

        ' Captured before any box is touched, so a later GetData without editing returns exactly
        ' what came in.
        myOriginalAdminCheck = _CheckData.IsAdmin
        myOriginalBoxAdminCheck = _CheckData.IsBoxAdmin

        ' The Equals value on each CCheckBox argument selects one of four layouts, and And
        ' evaluates both sides. Setting Checked on the rights boxes raises their CheckedChanged
        ' handlers, so DataChanged can fire while SetData is still running.
        If _CheckedAdminState.Equals And _CheckedBoxAdminState.Equals Then
            '両方チェック有
            Me.Enabled = _Enabled
            ' The edit box is hidden and forced on, so GetData takes the box values. The rights
            ' boxes are not enabled in this branch. Their Enabled state comes from
            ' chkEdit_Acs_CheckedChanged, which runs only if Checked actually changes.
            Me.chkEdit_Acs.Visible = False
            Me.chkEdit_Acs.Checked = True
            With Me.chkAdmin_Acs
                .Checked = _CheckData.IsAdmin
                .Visible = True
            End With
            With Me.chkBoxAdmin_Acs
                .Checked = _CheckData.IsBoxAdmin
                .Visible = True
            End With

        ElseIf _CheckedAdminState.Equals Then
            '管理者有　ボックス不明
            Me.Enabled = _Enabled
            Me.chkEdit_Acs.Visible = True
            Me.chkEdit_Acs.Checked = False
            With Me.chkAdmin_Acs
                .Checked = _CheckData.IsAdmin
                .Visible = True
                .Enabled = False
            End With
            With Me.chkBoxAdmin_Acs
                .Checked = _CheckData.IsBoxAdmin
                ' CheckState is set after Checked, so the box ends indeterminate, and a WinForms
                ' CheckBox then reports Checked as True.
                .CheckState = CheckState.Indeterminate
                .Visible = True
                .Enabled = False
            End With

        ElseIf _CheckedBoxAdminState.Equals Then
            '管理者不明　ボックス有
            Me.Enabled = _Enabled
            Me.chkEdit_Acs.Visible = True
            Me.chkEdit_Acs.Checked = False
            With Me.chkAdmin_Acs
                .Checked = _CheckData.IsAdmin
                .CheckState = CheckState.Indeterminate
                .Visible = True
                .Enabled = False
            End With
            With Me.chkBoxAdmin_Acs
                .Checked = _CheckData.IsBoxAdmin
                .Visible = True
                .Enabled = False
            End With
        Else
            '両方チェック不明
            Me.chkEdit_Acs.Visible = True
            Me.chkEdit_Acs.Checked = False
            With Me.chkAdmin_Acs
                .Checked = True
                .CheckState = CheckState.Indeterminate
                .Visible = True
                .Enabled = False
            End With
            With Me.chkBoxAdmin_Acs
                .Checked = True
                .CheckState = CheckState.Indeterminate
                .Visible = True
                .Enabled = False
            End With

        End If

    End Sub

    '初期化処理
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, ByRef objToolTip As ToolTip)

        'チェックボックスコントロール初期化
        GUI.UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)

    End Sub


    Public Sub GetData(ByRef _CheckData As DataObjectV65.Device.UserAuth.Parameter.CEmpowermentAuthority, _
                       ByRef _ChangeAdminState As Setting.Authentication.Parameter.CCheckBox, _
                       ByRef _ChangeBoxAdminState As Setting.Authentication.Parameter.CCheckBox, _
                       ByVal m_Device As DataObjectV65.CDevice)
        ' Box values are written back only when the control is enabled and the edit box is on.
        ' Otherwise the recorded originals are restored and the two change-state arguments are
        ' left as they were. For example, an indeterminate admin box under editing gives IsAdmin
        ' True and passes CheckState.Indeterminate on.
        If Me.Enabled = True And Me.chkEdit_Acs.Checked = True Then
            _CheckData.IsAdmin = Me.chkAdmin_Acs.Checked
            _CheckData.IsBoxAdmin = Me.chkBoxAdmin_Acs.Checked
            _ChangeAdminState.CheckState = Me.chkAdmin_Acs.CheckState
            _ChangeBoxAdminState.CheckState = Me.chkBoxAdmin_Acs.CheckState
        Else
            _CheckData.IsAdmin = myOriginalAdminCheck
            _CheckData.IsBoxAdmin = myOriginalBoxAdminCheck
        End If

    End Sub

    '管理者の値をStringで返します
    Public Function GetAdminValue() As String
        ' The Boolean becomes "True" or "False" on return. Unlike GetData, only Me.Enabled is
        ' tested, so the box value is returned even when the edit box is off.
        If Me.Enabled = True Then
            Return Me.chkAdmin_Acs.Checked
            Else
                Return myOriginalAdminCheck

        End If
    End Function
    'ボックス管理者の値をStringで返します
    Public Function GetBoxAdminValue() As String
        If Me.Enabled = True Then
            Return Me.chkBoxAdmin_Acs.Checked
        Else
            Return myOriginalBoxAdminCheck
        End If
    End Function

#End Region

#Region "Event Handler"

    Private Sub chkAdmin_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdmin_Acs.CheckedChanged

        RaiseEvent DataChanged(Me, e)

    End Sub

    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged

        ' Only switches the two rights boxes on or off; it raises no DataChanged.
        If Me.chkEdit_Acs.Checked = True Then
            Me.chkAdmin_Acs.Enabled = True
            Me.chkBoxAdmin_Acs.Enabled = True
        Else
            Me.chkAdmin_Acs.Enabled = False
            Me.chkBoxAdmin_Acs.Enabled = False
        End If


    End Sub

    Private Sub chkBoxAdmin_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBoxAdmin_Acs.CheckedChanged

        RaiseEvent DataChanged(Me, e)

    End Sub


#End Region

End Class
End Namespace
