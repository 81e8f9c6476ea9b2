' User control that shows the admin and box-admin permissions as two checkboxes, with a third edit
' checkbox that decides whether the user may change them. SetData stores the incoming values as
' the originals and picks a layout from the two CCheckBox states: values shown directly, one or
' both shown indeterminate, and the pair locked until the edit box is ticked. GetData,
' GetAdminValue and GetBoxAdminValue later return either the on-screen values or those stored
' originals, so SetData must run before any of them. Changes to either permission checkbox are
' passed on through the DataChanged event.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Auth
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Authentication.Parameter


Namespace GUI.MdiChild.AuthSetting.UserControl
''' <summary>
''' 権限設定用のユーザーコントロール
''' </summary>
''' <remarks></remarks>
Public Class UCtlEmpowermentAuthority

#Region " Member Valiables "

    ''' <summary>
    ''' パラメータ情報
    ''' </summary>
    ''' <remarks></remarks>
    Dim myParameterInfo As CParameterInfo

    ''' <summary>
    ''' 元の Admin チェック値
    ''' </summary>
    ''' <remarks>編集機能がない場合は、コントロール初期化時に設定する</remarks>
    Dim myOriginalAdminCheck As Boolean

    ''' <summary>
    ''' 元の BoxAdmin チェック値
    ''' </summary>
    ''' <remarks>編集機能がない場合は、コントロール初期化時に設定する</remarks>
    Dim myOriginalBoxAdminCheck As Boolean

#End Region

#Region " Public Procedure "
    Public Sub New()
        MyBase.new()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' AdminSetting コントロールの初期化
    ''' </summary>
    ''' <param name="objDefine">イメージファイル毎の定義情報</param>
    ''' <param name="objToolTip">ToolTip オブジェクト</param>
    ''' <remarks></remarks>
    Public Sub InitControl(ByVal objDefine As CAuthUserSetting, ByRef objToolTip As ToolTip)
        'コントロール作成
        UserComponent.CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)

    End Sub

    ''' <summary>
    ''' 表示データの設定
    ''' </summary>
    ''' <param name="_CheckData">権限情報</param>
    ''' <remarks></remarks>
    Public Sub SetData(ByVal _CheckedAdminState As CCheckBox, ByVal _CheckedBoxAdminState As CCheckBox,
                       ByVal _CheckData As CEmpowermentAuthority, ByVal _Enabled As Boolean, ByVal m_device As CDevice)

        ' The originals are captured before any branch runs, because GetData and the two
        ' Get...Value functions fall back to them when the control is disabled or editing is off.
        myOriginalAdminCheck = _CheckData.IsAdmin
        myOriginalBoxAdminCheck = _CheckData.IsBoxAdmin
        ' The branch depends on the two CCheckBox states. When both pass, the edit box is hidden
        ' and forced on. The permission boxes then become enabled only through
        ' chkEdit_Acs_CheckedChanged, which runs only if this assignment actually changes Checked.
        If _CheckedAdminState.Equals And _CheckedBoxAdminState.Equals Then
            Me.Enabled = _Enabled
            chkEdit_Acs.Visible = False
            chkEdit_Acs.Checked = True
            With chkAdmin_Acs
                .Checked = _CheckData.IsAdmin
                .Visible = True
            End With
            With chkBoxAdmin_Acs
                .Checked = _CheckData.IsBoxAdmin
                .Visible = True
            End With

        ElseIf _CheckedAdminState.Equals Then
            ' Only the admin state passes: admin shows its real value, box admin is shown
            ' indeterminate, and both stay locked until the user ticks the now visible edit box.
            Me.Enabled = _Enabled
            chkEdit_Acs.Visible = True
            chkEdit_Acs.Checked = False

            With chkAdmin_Acs
                .Checked = _CheckData.IsAdmin
                .Visible = True
                .Enabled = False
            End With

            With chkBoxAdmin_Acs
                .Checked = _CheckData.IsBoxAdmin
                ' Checked is set first and then overridden for display. A WinForms CheckBox still
                ' reports Checked = True while Indeterminate. Any assignment here that changes
                ' Checked also raises DataChanged through the change handlers.
                .CheckState = CheckState.Indeterminate
                .Visible = True
                .Enabled = False
            End With

        ElseIf _CheckedBoxAdminState.Equals Then
            ' Mirror of the previous branch: box admin shows its real value and admin is
            ' indeterminate.
            Me.Enabled = _Enabled
            chkEdit_Acs.Visible = True
            chkEdit_Acs.Checked = False

            With chkAdmin_Acs
                .Checked = _CheckData.IsAdmin
                .CheckState = CheckState.Indeterminate
                .Visible = True
                .Enabled = False
            End With

            With chkBoxAdmin_Acs
                .Checked = _CheckData.IsBoxAdmin
                .Visible = True
                .Enabled = False
            End With
        Else
            ' Neither state passes, so both boxes are forced to indeterminate whatever _CheckData
            ' holds, and both stay locked until editing is enabled.
            Me.Enabled = _Enabled
            chkEdit_Acs.Visible = True
            chkEdit_Acs.Checked = False

            With chkAdmin_Acs
                .Checked = True
                .CheckState = CheckState.Indeterminate
                .Visible = True
                .Enabled = False
            End With

            With chkBoxAdmin_Acs
                .Checked = True
                .CheckState = CheckState.Indeterminate
                .Visible = True
                .Enabled = False
            End With
        End If

    End Sub

    ''' <summary>
    ''' 表示データの取得
    ''' </summary>
    ''' <param name="_CheckData">権限情報</param>
    ''' <remarks></remarks>
    Public Sub GetData(ByRef _CheckData As CEmpowermentAuthority, ByRef _ChangeAdminState As CCheckBox,
                       ByRef _ChangeBoxAdminState As CCheckBox, m_Device As CDevice)

        'チェックボックスが編集不可またはチェックがない場合は元のチェック状態に設定
        If Me.Enabled And chkEdit_Acs.Checked Then
            ' An indeterminate box that the user never touched still reads as Checked = True here,
            ' so True is written back for it. The tri-state detail travels only through the
            ' CheckState copies below.
            _CheckData.IsAdmin = chkAdmin_Acs.Checked
            _CheckData.IsBoxAdmin = chkBoxAdmin_Acs.Checked

            ' The change-state objects are updated only on this edited path. Otherwise they are
            ' left as the caller passed them in.
            _ChangeAdminState.CheckState = chkAdmin_Acs.CheckState
            _ChangeBoxAdminState.CheckState = chkBoxAdmin_Acs.CheckState
        Else
            ' Control disabled or edit box unticked: the values captured in SetData are returned
            ' unchanged.
            _CheckData.IsAdmin = myOriginalAdminCheck
            _CheckData.IsBoxAdmin = myOriginalBoxAdminCheck
        End If

    End Sub

#End Region

    ''' <summary>
    ''' TitleText and GetAdminText both read and write chkAdmin_Acs.Text, so setting either one
    ''' changes what the other returns.
    ''' </summary>
    Public Property TitleText As String
        Get
            Return Me.chkAdmin_Acs.Text
        End Get
        Set(ByVal value As String)
            chkAdmin_Acs.Text = value
        End Set
    End Property
    Public Property GetAdminText As String
        Get
            Return Me.chkAdmin_Acs.Text
        End Get
        Set(ByVal value As String)
            Me.chkAdmin_Acs.Text = value
        End Set
    End Property
    Public Property GetBoxAdminText As String
        Get
            Return Me.chkBoxAdmin_Acs.Text
        End Get
        Set(ByVal value As String)
            Me.chkBoxAdmin_Acs.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Admin のチェック値の取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetAdminValue() As String
        ' Only Me.Enabled decides here, unlike GetData, which also requires chkEdit_Acs to be
        ' ticked. The Boolean result is converted to the string "True" or "False".
        If Me.Enabled Then
            Return Me.chkAdmin_Acs.Checked
        Else
            Return myOriginalAdminCheck
        End If
    End Function

    ''' <summary>
    ''' BoxAdmin のチェック値の取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetBoxAdminValue() As String
        ' Same rule as GetAdminValue, applied to the box-admin checkbox and its stored original.
        If Me.Enabled Then
            Return Me.chkBoxAdmin_Acs.Checked
        Else
            Return myOriginalBoxAdminCheck
        End If
    End Function
#Region " Create From "

    ''' <summary>
    ''' Raised by both permission-checkbox handlers, including changes made in code by SetData.
    ''' Ticking the edit box alone does not raise it.
    ''' </summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub chkAdmin_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles chkAdmin_Acs.CheckedChanged
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles chkEdit_Acs.CheckedChanged
        ' The edit box only toggles whether the two permission boxes can be clicked. It does not
        ' alter their values.
        If Me.chkEdit_Acs.Checked Then
            Me.chkAdmin_Acs.Enabled = True
            Me.chkBoxAdmin_Acs.Enabled = True

        Else
            Me.chkAdmin_Acs.Enabled = False
            Me.chkBoxAdmin_Acs.Enabled = False

        End If
    End Sub

    Private Sub chkBoxAdmin_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles chkBoxAdmin_Acs.CheckedChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
