Option Strict Off
Option Explicit On

Namespace Wizard.user.editor
Partial Public Class FUserEdit

#Region "カスタムパターン"

    ''' <summary>
    ''' The values of the custom-pattern combo items, in the order listed; the last three are offered
    ''' only where every target device enables that custom pattern.
    ''' </summary>
    Private Shared ReadOnly CustomPatternValues As String() = {"Default", "Basic", "Standard", "Full", "Custom1", "Custom2", "Custom3"}
    Private Shared ReadOnly CustomPatternResources As String() = {"CustomPattern_Default", "CustomPattern_Basic", "CustomPattern_Standard", "CustomPattern_Full", "CustomPattern_CustomPattern1", "CustomPattern_CustomPattern2", "CustomPattern_CustomPattern3"}

    ''' <summary>
    ''' Enables each custom-pattern combo as its box stands.
    ''' </summary>
    Private Sub SetCustomPatternEnable()
        chkCopyCustomPatternEnable_CheckedChanged(chkCopyCustomPatternEnable, EventArgs.Empty)
        chkScanCustomPatternEnable_CheckedChanged(chkScanCustomPatternEnable, EventArgs.Empty)
    End Sub

    Private Sub SetCopyCustomPattern(ByVal isEnableSet As Hashtable, ByVal patternSet As Hashtable, ByVal pattern As String, _
                                     ByVal custom1EnableSet As Hashtable, ByVal custom2EnableSet As Hashtable, ByVal custom3EnableSet As Hashtable)
        setCustomPattern(chkCopyCustomPatternEnable, cmbCopyCustomPattern, isEnableSet, patternSet, pattern, custom1EnableSet, custom2EnableSet, custom3EnableSet)
    End Sub

    Private Sub SetScanCustomPattern(ByVal isEnableSet As Hashtable, ByVal patternSet As Hashtable, ByVal pattern As String, _
                                     ByVal custom1EnableSet As Hashtable, ByVal custom2EnableSet As Hashtable, ByVal custom3EnableSet As Hashtable)
        setCustomPattern(chkScanCustomPatternEnable, cmbScanCustomPattern, isEnableSet, patternSet, pattern, custom1EnableSet, custom2EnableSet, custom3EnableSet)
    End Sub

    ''' <summary>
    ''' Shows the users' custom-pattern setting: the box Checked or Unchecked where all users agree,
    ''' Indeterminate where they differ; the combo lists the patterns (a blank Undefined entry first
    ''' where the users' patterns differ) and selects the common one.
    ''' The sets hold the distinct values found as their keys.
    ''' </summary>
    Private Sub setCustomPattern(ByVal enableBox As CheckBox, ByVal patternCombo As ComboBox, ByVal isEnableSet As Hashtable, ByVal patternSet As Hashtable, ByVal pattern As String, _
                                 ByVal custom1EnableSet As Hashtable, ByVal custom2EnableSet As Hashtable, ByVal custom3EnableSet As Hashtable)
        Dim customEnableSets As Hashtable() = {Nothing, Nothing, Nothing, Nothing, custom1EnableSet, custom2EnableSet, custom3EnableSet}
        Dim items As New ArrayList
        If patternSet.Count > 1 Then
            items.Add(New v2.Library.Combo.CComboBoxListItem("", Resource.CResourceUtility.getResource("Undefined")))
        End If
        For index As Integer = 0 To CustomPatternValues.Length - 1
            Dim enableSet As Hashtable = customEnableSets(index)
            If enableSet Is Nothing OrElse (enableSet.Count = 1 AndAlso enableSet.ContainsKey(True)) Then
                items.Add(New v2.Library.Combo.CComboBoxListItem(CustomPatternValues(index), Resource.CResourceUtility.getResource(CustomPatternResources(index))))
            End If
        Next
        patternCombo.DataSource = items
        patternCombo.DisplayMember = "DisplayMember"
        patternCombo.ValueMember = "ValueMember"
        patternCombo.SelectedValue = If(patternSet.Count > 1, "", pattern)

        enableBox.ThreeState = isEnableSet.Count > 1
        If isEnableSet.Count > 1 Then
            enableBox.CheckState = CheckState.Indeterminate
        ElseIf isEnableSet.ContainsKey(True) Then
            enableBox.CheckState = CheckState.Checked
        Else
            enableBox.CheckState = CheckState.Unchecked
        End If
        SetCustomPatternEnable()
    End Sub

    Private Sub GetCopyCustomPattern(ByRef isEnable As Boolean, ByRef customPattern As String)
        getCustomPattern(chkCopyCustomPatternEnable, cmbCopyCustomPattern, isEnable, customPattern)
    End Sub

    Private Sub GetScanCustomPattern(ByRef isEnable As Boolean, ByRef customPattern As String)
        getCustomPattern(chkScanCustomPatternEnable, cmbScanCustomPattern, isEnable, customPattern)
    End Sub

    ''' <summary>
    ''' Writes the box and the pattern chosen to a user; an Indeterminate box and the blank
    ''' Undefined entry keep the user's own value.
    ''' </summary>
    Private Sub getCustomPattern(ByVal enableBox As CheckBox, ByVal patternCombo As ComboBox, ByRef isEnable As Boolean, ByRef customPattern As String)
        If enableBox.CheckState <> CheckState.Indeterminate Then
            isEnable = enableBox.Checked
        End If
        If patternCombo.SelectedValue IsNot Nothing AndAlso patternCombo.SelectedValue.ToString.Length > 0 Then
            customPattern = patternCombo.SelectedValue.ToString
        End If
    End Sub

    Private Sub chkCopyCustomPatternEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCopyCustomPatternEnable.CheckedChanged
        ' Only Checked lets a pattern be chosen; Indeterminate stands for users whose settings differ.
        Select Case chkCopyCustomPatternEnable.CheckState
            Case System.Windows.Forms.CheckState.Checked
                cmbCopyCustomPattern.Enabled = True
            Case System.Windows.Forms.CheckState.Indeterminate
                cmbCopyCustomPattern.Enabled = False
            Case System.Windows.Forms.CheckState.Unchecked
                cmbCopyCustomPattern.Enabled = False
        End Select
    End Sub

    Private Sub chkScanCustomPatternEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScanCustomPatternEnable.CheckedChanged
        ' Same rule as the copy pattern's box.
        Select Case chkScanCustomPatternEnable.CheckState
            Case System.Windows.Forms.CheckState.Checked
                cmbScanCustomPattern.Enabled = True
            Case System.Windows.Forms.CheckState.Indeterminate
                cmbScanCustomPattern.Enabled = False
            Case System.Windows.Forms.CheckState.Unchecked
                cmbScanCustomPattern.Enabled = False
        End Select
    End Sub

#End Region

End Class
End Namespace
