' A user control that pairs a separate label with a check box. Its Checked property reads and
' writes the check box directly and keeps no cached copy. Clicking the label toggles the box and
' gives it focus. Each change of the box's check state, whether by the user, the label or the
' Checked property, is re-raised as this control's CheckedChanged with this control as sender.
Namespace Library.FormControl.SylaRix
Public Class PsaCheckBox
    Inherits System.Windows.Forms.UserControl

#Region "Property"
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
            ' Stores the string on both this control's Tag and the label's Tag; the getter reads
            ' only this control's Tag.
            Me.Tag = value
            Me.lblText.Tag = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.chkBoxのTagの値を取得/設定する
    ''' </summary>
    ''' <value>テキスト</value>
    ''' <returns>テキスト</returns>
    Public Property CheckResource() As String
        Get
            Return CStr(Me.chkBox.Tag)
        End Get
        Set(ByVal value As String)
            Me.chkBox.Tag = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.chkBoxのチェック状態を取得/設定する
    ''' </summary>
    ''' <value>真偽</value>
    ''' <returns>真偽</returns>
    Public Property Checked() As Boolean
        Get
            ' Unlike PsaCheckAndText.Enable, this is live: setting it changes the box at once and
            ' fires CheckedChanged when the value differs.
            Return Me.chkBox.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.chkBox.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.chkBoxのテキストの取得/設定する
    ''' </summary>
    ''' <value>テキスト</value>
    ''' <returns>テキスト</returns>
    Public Property CheckBoxText() As String
        Get
            Return Me.chkBox.Text
        End Get
        Set(ByVal value As String)
            Me.chkBox.Text = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.lblTextのテキストの取得/設定する
    ''' </summary>
    ''' <value>テキスト</value>
    ''' <returns>テキスト</returns>
    Public Property Label() As String
        Get
            Return Me.lblText.Text
        End Get
        Set(ByVal value As String)
            Me.lblText.Text = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.chkBoxのサイズを取得/設定する
    ''' </summary>
    ''' <value>サイズ</value>
    ''' <returns>サイズ</returns>
    Public Property CheckBoxSize() As System.Drawing.Size
        Get
            Return Me.chkBox.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            Me.chkBox.Size = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.lblTextのサイズを取得/設定する
    ''' </summary>
    ''' <value>サイズ</value>
    ''' <returns>サイズ</returns>
    Public Property LabelSize() As System.Drawing.Size
        Get
            Return Me.lblText.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            Me.lblText.Size = value
        End Set
    End Property
    ''' <summary>
    ''' PsaCheckBox.ChkBox,PsaCheckBoxのTextAlignの値を取得/設定する
    ''' </summary>
    ''' <value>配置情報</value>
    ''' <returns>配置情報</returns>
    Public Property LabelAlign() As System.Drawing.ContentAlignment
        Get
            ' The getter reports only the label's alignment, while the setter applies the value to
            ' both label and box, so an alignment set on the check box by other code is not
            ' reflected here.
            Return Me.lblText.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            Me.lblText.TextAlign = value
            Me.chkBox.TextAlign = value
        End Set
    End Property
    ''' <summary>
    ''' Labelのコントロールを取得する
    ''' </summary>
    ''' <returns>コントロール</returns>
    Public ReadOnly Property LabelControl() As System.Windows.Forms.Label
        Get
            ' Returned directly, so callers can restyle the label or attach further handlers.
            Return Me.lblText
        End Get
    End Property
    ''' <summary>
    ''' Checkboxのコントロールを取得する
    ''' </summary>
    ''' <returns>コントロール</returns>
    Public ReadOnly Property CheckBoxControl() As System.Windows.Forms.CheckBox
        Get
            Return Me.chkBox
        End Get
    End Property
#End Region

#Region "イベント"
    ''' <summary>
    ''' Raised with this control as sender rather than the inner check box.
    ''' </summary>
    Public Event CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region "ラベルがクリックされたらチェックボックスにフォーカス"
    Private Sub lblText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblText.Click
        ' Example: if the box is unchecked, a label click sets Checked to True, which fires
        ' chkBox.CheckedChanged and so this control's CheckedChanged; focus then moves to the box.
        Me.chkBox.Checked = Not (Me.chkBox.Checked)
        Me.chkBox.Focus()
    End Sub
#End Region

#Region "その他イベント定義"
    ''' <summary>
    ''' チェックボックスのチェック状態の変更イベント
    ''' </summary>
    Private Sub chkBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBox.CheckedChanged
        ' 登録された関数を呼び出す
        RaiseEvent CheckedChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
