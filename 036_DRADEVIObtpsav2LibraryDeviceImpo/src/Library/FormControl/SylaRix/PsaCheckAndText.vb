' Combines a check box with an embedded labelled text-input control, and the text field is enabled
' only while the box is ticked. The check state and the text are kept in two fields that are
' separate from the controls. updateDisplay copies the fields into the controls, and UpdateData
' copies the controls back into the fields. So a host sets Enable and InputData, lets Load call
' updateDisplay, and calls UpdateData before reading the results. Check and text changes from the
' inner controls are re-raised as this control's own events, with this control as sender.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Check

Namespace Library.FormControl.SylaRix
Public Class PsaCheckAndText
    Inherits System.Windows.Forms.UserControl

#Region "Property"
    ''' <summary>
    ''' CheckBoxのサイズを取得/設定する
    ''' </summary>
    ''' <value>サイズ</value>
    ''' <returns>サイズ</returns>
    Public Property CheckBoxSize() As Size
        Get
            Return Me.chkEnable.Size
        End Get
        Set(ByVal value As Size)
            Me.chkEnable.Size = value
        End Set
    End Property
    ''' <summary>
    ''' Labelのサイズを取得/設定する
    ''' </summary>
    ''' <value>サイズ</value>
    ''' <returns>サイズ</returns>
    Public Property LabelSize() As Size
        Get
            Return Me.txtInput.LabelSize
        End Get
        Set(ByVal value As Size)
            Me.txtInput.LabelSize = value
        End Set
    End Property
    ''' <summary>
    ''' pnlSpaceの幅を取得/設定する
    ''' </summary>
    ''' <value>幅</value>
    ''' <returns>幅</returns>
    Public Property LabelMargin() As Integer
        Get
            ' The margin is the width of the pnlSpace panel, so reading it returns whatever width
            ' the layout currently gives that panel.
            Return Me.pnlSpace.Width
        End Get
        Set(ByVal value As Integer)
            Me.pnlSpace.Width = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBoxのTag、Label.Tagの値を取得/設定する
    ''' </summary>
    ''' <value>テキスト</value>
    ''' <returns>テキスト</returns>
    Public Property LabelResource() As String
        Get
            Return CStr(Me.Tag)
        End Get
        Set(ByVal value As String)
            ' The same string goes on this control's Tag and on the inner label's Tag, so code
            ' reading either Tag finds it; the getter reads only this control's Tag.
            Me.Tag = value
            Me.txtInput.lblText.Tag = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.ChkEnableのTagの値を取得/設定する
    ''' </summary>
    ''' <value>テキスト</value>
    ''' <returns>テキスト</returns>
    Public Property CheckResource() As String
        Get
            Return CStr(Me.chkEnable.Tag)
        End Get
        Set(ByVal value As String)
            Me.chkEnable.Tag = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.ChkEnableのチェック状態を取得/設定する
    ''' </summary>
    ''' <value>真偽</value>
    ''' <returns>真偽</returns>
    Public Property Enable() As Boolean
        Get
            ' Returns the cached field, not chkEnable.Checked; after the user ticks the box, this
            ' stays stale until UpdateData runs, and setting it changes the box only when
            ' updateDisplay runs.
            Return m_Enable
        End Get
        Set(ByVal value As Boolean)
            m_Enable = value
        End Set
    End Property
    Private m_Enable As Boolean
    ''' <summary>
    ''' PsaCheckText.txtInputのテキストを取得/設定する
    ''' </summary>
    ''' <value>テキスト</value>
    ''' <returns>テキスト</returns>
    Public Property InputData() As String
        Get
            ' Like Enable, this is a cached copy of the text; it matches what is shown only right
            ' after updateDisplay or UpdateData.
            Return m_InputData
        End Get
        Set(ByVal value As String)
            m_InputData = value
        End Set
    End Property
    Private m_InputData As String
    ''' <summary>
    ''' PsaCheckText.PsaLabel.TextAlignの値を取得/設定する
    ''' </summary>
    ''' <value>配置情報</value>
    ''' <returns>配置情報</returns>
    Public Property LabelAlign() As System.Drawing.ContentAlignment
        Get
            ' Reads and writes only the label inside txtInput; the check box's alignment is
            ' handled separately by CheckTextAlign.
            Return Me.txtInput.lblText.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            Me.txtInput.lblText.TextAlign = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.ChkEnableのTextAlignの値を取得/設定する
    ''' </summary>
    ''' <value>配置情報</value>
    ''' <returns>配置情報</returns>
    Public Property CheckTextAlign() As System.Drawing.ContentAlignment
        Get
            Return Me.chkEnable.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            Me.chkEnable.TextAlign = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.ChkEnableのテキストの取得/設定する
    ''' </summary>
    ''' <value>テキスト</value>
    ''' <returns>テキスト</returns>
    Public Property CheckBoxText() As String
        Get
            Return Me.chkEnable.Text
        End Get
        Set(ByVal value As String)
            Me.chkEnable.Text = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckText.PsaLabel.Textの取得/設定する
    ''' </summary>
    ''' <value>テキスト</value>
    ''' <returns>テキスト</returns>
    Public Property Label() As String
        Get
            Return Me.txtInput.lblText.Text
        End Get
        Set(ByVal value As String)
            Me.txtInput.lblText.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Labelのコントロールを取得する
    ''' </summary>
    ''' <returns>コントロール</returns>
    Public ReadOnly Property LabelControl() As System.Windows.Forms.Label
        Get
            ' The inner controls are handed out directly, so callers can style them or hook events
            ' other than the two forwarded here.
            Return Me.txtInput.lblText
        End Get
    End Property
    ''' <summary>
    ''' TextBoxのコントロールを取得する
    ''' </summary>
    ''' <returns>コントロール</returns>
    Public ReadOnly Property TextControl() As System.Windows.Forms.TextBox
        Get
            Return Me.txtInput.txtText
        End Get
    End Property
    ''' <summary>
    ''' Checkboxのコントロールを取得する
    ''' </summary>
    ''' <returns>コントロール</returns>
    Public ReadOnly Property CheckBoxControl() As System.Windows.Forms.CheckBox
        Get
            Return Me.chkEnable
        End Get
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Pushes the cached fields into the controls. Setting Checked can fire CheckStateChanged,
    ''' which reruns SetChecked, and CheckedChanged, which raises this control's CheckedChanged. A
    ''' changed text raises TextChanged the same way, so subscribers may see events during a
    ''' refresh.
    ''' </summary>
    Public Sub updateDisplay()
        Me.chkEnable.Checked = Me.m_Enable
        Me.txtInput.Text = Me.m_InputData
    End Sub
    ''' <summary>
    ''' Reverse of updateDisplay: captures what the user entered, so that Enable and InputData
    ''' report it afterwards.
    ''' </summary>
    Public Sub UpdateData()
        m_Enable = chkEnable.Checked
        m_InputData = txtInput.Text
    End Sub
#End Region

#Region "イベント"
    ''' <summary>
    ''' Raised with this control as sender, not the inner control.
    ''' </summary>
    Public Event CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event TextChanged(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' InitializeComponent must run first, because myInit reads chkEnable and txtInput, which it
    ''' creates.
    ''' </summary>
    Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit()
    End Sub
#End Region

#Region "初期化"
    ''' <summary>
    ''' Brings the text box's enabled state in line with whatever check state chkEnable has after
    ''' InitializeComponent, before any data is loaded.
    ''' </summary>
    Private Sub myInit()
        'CheckBoxを初期化
        Call SetChecked()
    End Sub
    ''' <summary>
    ''' コントロールの表示更新
    ''' </summary>
    Private Sub PsaCheckAndText_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Example: a host sets Enable = True and InputData = "abc" before the control loads; here
        ' chkEnable becomes checked, SetChecked enables and focuses the text box, and the box
        ' shows "abc".
        updateDisplay()
    End Sub
#End Region

#Region "チェック動作"
    Private Sub chkEnable_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnable.CheckStateChanged
        ' チェックボックスの状態に応じてテキストボックスへの入力を可にする
        Call SetChecked()
    End Sub
    ''' <summary>
    ''' チェックボックスのチェック状態を取得し、有効を設定する
    ''' </summary>
    Private Sub SetChecked()
        ' The text box is editable exactly while the box is ticked; unticking disables it but
        ' leaves its text as it is.
        Me.txtInput.TextControl.Enabled = chkEnable.Checked
        If Me.txtInput.TextControl.Enabled Then
            ' Focus moves only when the box is enabled, so ticking the box puts the cursor
            ' straight into the text field.
            Me.txtInput.TextControl.Focus()
        End If
    End Sub
#End Region

#Region "その他イベント定義"
    ''' <summary>
    ''' チェック状態の変更イベント
    ''' </summary>
    Private Sub chkBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnable.CheckedChanged
        ' 登録された関数を呼び出す
        RaiseEvent CheckedChanged(Me, e)
    End Sub
    ''' <summary>
    ''' テキストの変更イベント
    ''' </summary>
    Private Sub txtInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged
        ' 登録された関数を呼び出す
        RaiseEvent TextChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
