' A titled text input paired with an edit checkbox, for settings whose value can either be applied
' or left alone. SetData fills and enables the box when the CTextBox has Equals set to True.
' Otherwise it clears and disables the box and shows the checkbox unchecked. GetData reads the
' text back only while the checkbox is checked, and it records that choice on the CTextBox. The
' CheckedChanged handler keeps the box's Enabled state in step with the checkbox.
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Resource
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.PsaDefine

Namespace GUI.Setting.Authentication.UserControl
Public Class UCtlInputText

    Public Property LabelTitle() As String
        Get
            Return lblTitle_Acs.Text
        End Get
        Set(ByVal value As String)
            lblTitle_Acs.Text = value
        End Set
    End Property

    Public Property LabelSupplement() As String
        Get
            ' Reads and writes the supplement label that belongs to the inner txtData control.
            Return txtData.lblSupplement.Text
        End Get
        Set(ByVal value As String)
            txtData.lblSupplement.Text = value
        End Set
    End Property

    Public Property PasswordChar() As Char
        Get
            Return Me.txtData.PasswordChar
        End Get
        Set(value As Char)
            Me.txtData.PasswordChar = value
        End Set
    End Property

    Public Sub InitControl(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem, _
                           ByVal objTextBoxType As UserComponent.PsaInputText.ControlType, _
                           ByRef objLabelNecessary As Windows.Forms.Label, _
                           ByRef objToolTip As Windows.Forms.ToolTip)

        Me.txtData.InitControl(objDefineItem, objTextBoxType, Me.lblTitle_Acs, objLabelNecessary, objToolTip)
        UserComponent.CCheckBox.InitControl(chkEdit_Acs, objToolTip)

    End Sub

    Public Sub SetData(ByVal strData As String, ByVal objTextBox As Authentication.Parameter.CTextBox)
        With Me
            ' In the Equals case the checkbox is left Checked but hidden, so GetData still returns
            ' the text. Otherwise the box stays disabled until the user ticks the checkbox.
            If objTextBox.Equals = True Then
                With .txtData
                    .Text = strData
                    .Enabled = True
                End With
                With .chkEdit_Acs
                    ' Changing CheckState raises CheckedChanged, and its handler sets the same
                    ' Enabled value this block sets.
                    .CheckState = CheckState.Checked
                    .Visible = False
                End With
            Else
                With .txtData
                    .Text = ""
                    .Enabled = False
                End With
                With .chkEdit_Acs
                    .CheckState = CheckState.Unchecked
                    .Visible = True
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Both outputs are ByRef. A SetData followed by GetData with no user change returns the same
    ''' Equals value. The text comes back only in the True case, and the False case returns an empty
    ''' string.
    ''' </summary>
    Public Sub GetData(ByRef strData As String, ByRef objTextBox As Authentication.Parameter.CTextBox)
        With Me
            If .chkEdit_Acs.Checked = True Then
                With .txtData
                    strData = .Text
                    With objTextBox
                        .Equals = True
                        .CheckState = CheckState.Checked
                    End With
                End With
            Else
                strData = ""
                With objTextBox
                    .Equals = False
                    .CheckState = CheckState.Unchecked
                End With
            End If
        End With
    End Sub

    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged

        With chkEdit_Acs
            ' An Indeterminate state matches neither case and leaves Enabled as it was.
            Select Case .CheckState
                Case CheckState.Checked
                    txtData.Enabled = True
                Case CheckState.Unchecked
                    txtData.Enabled = False
            End Select
        End With

    End Sub

End Class
End Namespace
