' Wraps an inner combo box, cmbBox, and a caption label, lblText, in one user control so forms can
' place them as a pair. Calls that load data, clear the list or change the selection go straight
' to cmbBox. Label text, size, alignment and resource key go to lblText. Events raised by cmbBox
' are caught and raised again from this control, with this control as sender. The constructor
' empties the list once InitializeComponent has run.
Imports System.ComponentModel

Namespace Library.FormControl.SylaRix
Public Class PsaComboBox
    Inherits System.Windows.Forms.UserControl

#Region "Declare"

#End Region

#Region "New"
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub
#End Region

#Region "Initialize"
    ''' <summary>
    ''' Runs after InitializeComponent because cmbBox must already exist for ClearItem, so the
    ''' control starts with no list bound.
    ''' </summary>
    Private Sub myInit()
        ClearItem()
    End Sub
#End Region

#Region "Public Method"
    ''' <summary>
    ''' Loading and clearing items are left entirely to cmbBox, and this control keeps no copy of
    ''' the data.
    ''' </summary>
    Public Sub SetDataByCollection(ByVal objItemCollection As DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItemCollection)
        cmbBox.SetDataByCollection(objItemCollection)
    End Sub

    Public Sub ClearItem()
        cmbBox.ClearItem()
    End Sub

    Public Sub RefreshData(ByVal objDataMember As System.Collections.ArrayList)
        cmbBox.RefreshData(objDataMember)
    End Sub
    ''' <summary>
    ''' Write-only here, so the bound list can be read back only through ComboControl.
    ''' </summary>
    Public WriteOnly Property DataSource() As ArrayList
        Set(ByVal Value As ArrayList)
            Me.cmbBox.DataSource = Value
        End Set
    End Property


    Public ReadOnly Property LabelControl() As System.Windows.Forms.Label
        Get
            Return lblText
        End Get
    End Property
    ''' <summary>
    ''' Exposes the inner combo itself, so callers can reach combo members that this control does
    ''' not pass through.
    ''' </summary>
    Public ReadOnly Property ComboControl() As System.Windows.Forms.ComboBox
        Get
            Return cmbBox
        End Get
    End Property
#End Region

#Region "Public Property"
    Public ReadOnly Property SelectedText() As String
        Get
            Return cmbBox.SelectedText
        End Get
    End Property

    ''' <summary>
    ''' The key is written to both this control's Tag and the label's Tag, and reading it returns
    ''' this control's Tag cast to String.
    ''' </summary>
    Public Property LabelResource() As String
        Get
            Return CType(Me.Tag, String)
        End Get
        Set(ByVal Value As String)
            Me.Tag = Value
            Me.lblText.Tag = Value
        End Set
    End Property
    Public Property SelectedIndex() As Integer
        Get
            Return cmbBox.SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            Me.cmbBox.SelectedIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing is ignored and leaves the current selection as it is, so this setter
    ''' cannot be used to clear the selection.
    ''' </summary>
    Public Property SelectedValue() As Object
        Get
            Return Me.cmbBox.SelectedValue
        End Get
        Set(ByVal Value As Object)
            If Value IsNot Nothing Then
                Me.cmbBox.SelectedValue = Value
            End If
        End Set
    End Property
    Public Property Label() As String
        Get
            Return Me.lblText.Text
        End Get
        Set(ByVal Value As String)
            Me.lblText.Text = Value
        End Set
    End Property

    Public Property LabelSize() As System.Drawing.Size
        Get
            Return lblText.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            lblText.Size = value
        End Set
    End Property
    Public Property LabelAlign() As System.Drawing.ContentAlignment
        Get
            Return lblText.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            lblText.TextAlign = value
        End Set
    End Property
    Public Property DropDownStyle() As System.Windows.Forms.ComboBoxStyle
        Get
            Return Me.cmbBox.DropDownStyle
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBoxStyle)
            Me.cmbBox.DropDownStyle = value
        End Set
    End Property
#End Region
#Region "Initialize"
    ''' <summary>
    ''' Passes only lblText and the given text to FormInit.Initialize; cmbBox is not passed.
    ''' </summary>
    Public Sub InitializeWithLabel(ByVal strLabelText As String)
        FormInit.Initialize(Me.lblText, 0, False, strLabelText, Nothing)
    End Sub

#End Region

#Region "Format"
    ''' <summary>
    ''' Works on the control passed in rather than on Me. The label text is assigned only when
    ''' sLabelText is non-empty. With the default empty string the existing text stays in place
    ''' before InitializeWithLabel is called on that same control.
    ''' </summary>
    Public Sub FormatControl(ByVal objControl As PsaComboBox, ByVal iLabelWidth As System.Int32, ByVal iTextWidth As System.Int32, Optional ByVal sLabelText As String = "")
        With objControl
            If sLabelText <> "" Then
                .lblText.Text = sLabelText
            End If

            .InitializeWithLabel(sLabelText)
        End With
    End Sub
#End Region

#Region "Events Handler"
    Public Event GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Shadows hides the same-named events inherited from UserControl, so handlers attached through
    ''' this type receive the events forwarded from the combo.
    ''' </summary>
    Public Shadows Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Shadows Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Shadows Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Shadows Event LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ValueMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Notify Event of cmbBox"

    ''' <summary>
    ''' Each handler below raises the matching event with Me as sender, so subscribers see this
    ''' composite control rather than cmbBox. The same e object is passed on, so a change such as
    ''' setting Handled applies to the inner combo's event arguments.
    ''' </summary>
    Private Sub cmbBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBox.GotFocus
        RaiseEvent GotFocus(Me, e)
    End Sub
    Private Sub cmbBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBox.KeyDown
        RaiseEvent KeyDown(Me, e)
    End Sub
    Private Sub cmbBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbBox.KeyPress
        RaiseEvent KeyPress(Me, e)
    End Sub
    Private Sub cmbBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBox.KeyUp
        RaiseEvent KeyUp(Me, e)
    End Sub
    Private Sub cmbBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBox.LostFocus
        RaiseEvent LostFocus(Me, e)
    End Sub
    Private Sub cmbBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBox.SelectedIndexChanged
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub
    Private Sub cmbBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBox.SelectedValueChanged
        RaiseEvent SelectedValueChanged(Me, e)
    End Sub
    Private Sub cmbBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBox.TextChanged
        RaiseEvent TextChanged(Me, e)
    End Sub
    Private Sub cmbBox_ValueMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBox.ValueMemberChanged
        RaiseEvent ValueMemberChanged(Me, e)
    End Sub
#End Region

#End Region
End Class
End Namespace
