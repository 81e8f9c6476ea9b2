' Pairs a titled text box with an edit checkbox so that a field is read back only when the user
' has chosen to edit it. SetData loads a value and the CTextBox Equals flag, and when Equals is
' false the box is emptied and disabled and the checkbox appears. The checkbox handler enables the
' box when ticked. GetData turns the checkbox state back into text and sets Equals and CheckState
' on the same CTextBox.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent

Namespace GUI.Setting.Authentication.UserControl
Partial Public Class UCtlInputText

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Public Property LabelTitle() As String
        Get
            Return Me.lblTitle_Acs.Text
        End Get
        Set(ByVal Value As String)
            Me.lblTitle_Acs.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the label supplement.
    ''' </summary>
    ''' <value>The label supplement.</value>
    Public Property LabelSupplement() As String
        Get
            Return Me.txtData.lblSupplement.Text
        End Get
        Set(ByVal Value As String)
            Me.txtData.lblSupplement.Text = Value
        End Set
    End Property

    Public Property PasswordChar() As Char
        Get
            Return Me.txtData.PasswordChar
        End Get
        Set(ByVal Value As Char)
            Me.txtData.PasswordChar = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes this control's title label to the inner text box setup along with the caller's
    ''' required-mark label and tooltip, then prepares the edit checkbox with the same tooltip.
    ''' </summary>
    Public Sub InitControl(ByVal objDefineItem As Defines.Parameter.CDefineItem, _
                           ByVal objTextBoxType As PsaInputText.ControlType, _
                           ByRef objLabelNecessary As Label, _
                           ByRef objToolTip As ToolTip)
        Me.txtData.InitControl(objDefineItem, objTextBoxType, Me.lblTitle_Acs, objLabelNecessary, objToolTip)
        CCheckBox.InitControl(Me.chkEdit_Acs, objToolTip)
        Return
    End Sub


    Public Sub SetData(ByVal strData As String, ByVal objTextBox As Parameter.CTextBox)
        With objTextBox
            If .Equals Then
                With Me.txtData
                    .Text = strData
                    .Enabled = True
                End With
                ' The checkbox is hidden but left checked, so GetData still returns the text for a
                ' field that starts out editable.
                With Me.chkEdit_Acs
                    .CheckState = CheckState.Checked
                    .Visible = False
                End With
            Else
                ' Enabled is set directly because CheckedChanged fires only when the check state
                ' actually changes, so the handler may not run here.
                With Me.txtData
                    .Text = ""
                    .Enabled = False
                End With
                With Me.chkEdit_Acs
                    .CheckState = CheckState.Unchecked
                    .Visible = True
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Example: with the box ticked and "abc" typed, strData becomes "abc" and Equals becomes True;
    ''' with it unticked, strData becomes an empty string and Equals becomes False.
    ''' </summary>
    Public Sub GetData(ByRef strData As String, ByRef objTextBox As Parameter.CTextBox)
        With objTextBox
            If Me.chkEdit_Acs.Checked Then
                With Me.txtData
                    strData = Me.txtData.Text
                End With
                .Equals = True
                .CheckState = CheckState.Checked

            Else
                strData = ""
                .Equals = False
                .CheckState = CheckState.Unchecked

            End If
        End With
    End Sub

    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEdit_Acs.CheckedChanged
        ' An Indeterminate state leaves Enabled as it was.
        Select Case Me.chkEdit_Acs.CheckState
            Case CheckState.Checked
                Me.txtData.Enabled = True
            Case CheckState.Unchecked
                Me.txtData.Enabled = False
        End Select
    End Sub
End Class
End Namespace
