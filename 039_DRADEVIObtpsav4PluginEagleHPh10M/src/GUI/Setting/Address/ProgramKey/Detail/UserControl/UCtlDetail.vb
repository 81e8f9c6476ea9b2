Namespace GUI.Setting.Address.ProgramKey.Detail.UserControl

    ''' <summary>
    ''' A detail setting chosen from a list; its value is the text of the item chosen.
    ''' </summary>
    Public Class UCtlDetailCombo
        Inherits System.Windows.Forms.UserControl

        Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Friend cmbData_Acs As New ComboBox()

        Public Sub New()
            cmbData_Acs.DropDownStyle = ComboBoxStyle.DropDownList
            cmbData_Acs.Dock = DockStyle.Fill
            Controls.Add(cmbData_Acs)
            AddHandler cmbData_Acs.SelectedIndexChanged, Sub(sender, e) RaiseEvent DataChanged(Me, e)
        End Sub

        Public Function GetValue() As String
            Return cmbData_Acs.Text
        End Function

    End Class

    ''' <summary>
    ''' A detail setting that is on or off.
    ''' </summary>
    Public Class UCtlDetailCheck
        Inherits System.Windows.Forms.UserControl

        Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Friend chkData_Acs As New CheckBox()

        Public Sub New()
            chkData_Acs.Dock = DockStyle.Fill
            Controls.Add(chkData_Acs)
            AddHandler chkData_Acs.CheckedChanged, Sub(sender, e) RaiseEvent DataChanged(Me, e)
        End Sub

    End Class

    ''' <summary>
    ''' A detail setting given as a number within a range.
    ''' </summary>
    Public Class UCtlDetailRange
        Inherits System.Windows.Forms.UserControl

        Public Event DataChanged(ByVal sender As Object)

        Friend numData_Acs As New NumericUpDown()

        Public Sub New()
            numData_Acs.Dock = DockStyle.Fill
            Controls.Add(numData_Acs)
            AddHandler numData_Acs.ValueChanged, Sub(sender, e) RaiseEvent DataChanged(Me)
        End Sub

    End Class

    ''' <summary>
    ''' A detail setting given as text.
    ''' </summary>
    Public Class UCtlDetailText
        Inherits System.Windows.Forms.UserControl

        Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Friend txtData_Acs As New TextBox()

        Public Sub New()
            txtData_Acs.Dock = DockStyle.Fill
            Controls.Add(txtData_Acs)
            AddHandler txtData_Acs.TextChanged, Sub(sender, e) RaiseEvent DataChanged(Me, e)
        End Sub

    End Class

    ''' <summary>
    ''' The header and footer setting: one of the header/footer programs chosen from a list.
    ''' </summary>
    Public Class UCtlDetailHeaderFooter
        Inherits UCtlDetailCombo
    End Class

End Namespace
