Option Strict Off
Option Explicit On

Namespace Wizard.user.editor
Partial Public Class FUserEdit

#Region "機能制限 (チェックリストとグリッド)"

    ''' <summary>
    ''' The grid's rows in order, by the function tags of setFunctionLimitTag2IndexTable (the mobile
    ''' print row only where not every device is an Eagle model, as the check list).
    ''' </summary>
    Private Function functionLimitGridTags() As String()
        If m_IsAllDeviceEagle Then
            Return New String() {"EnableCopy", "EnableScan", "EnableFaxSend", "EnableBox", "EnablePrint", "EnablePrintSend", "EnableScanToUSBSend", "EnableAuthDevice", "EnableUSBtoBox", "EnableWebBrowser", "EnableFileUpload", "EnableFileDownload", "EnableScanAddressManualInput"}
        End If
        Return New String() {"EnableCopy", "EnableScan", "EnableFaxSend", "EnableBox", "EnablePrint", "EnablePrintSend", "EnableScanToUSBSend", "EnableAuthDevice", "EnableUSBtoBox", "EnableMobilePrint", "EnableWebBrowser", "EnableFileUpload", "EnableFileDownload", "EnableScanAddressManualInput"}
    End Function

    ''' <summary>
    ''' Builds the three-way function grid: the function, its setting to write (a list) and its
    ''' current setting; each row is tagged with its function and typed by the values it takes.
    ''' </summary>
    Private Sub initFunctionView()
        m_FunctionLimitDataGridDataTypeTable = New Dictionary(Of String, FunctionLimitGridDataTypeEnum)
        With dgvFunctionLimit
            .Rows.Clear()
            .Columns.Clear()
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .RowHeadersVisible = False
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colName", .HeaderText = Resource.CResourceUtility.getResource("HeaderText_Function"), .ReadOnly = True, .Width = 170})
            .Columns.Add(New DataGridViewComboBoxColumn With {.Name = "colInst", .HeaderText = Resource.CResourceUtility.getResource("HeaderText_Setting"), .Width = 120})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colCurrent", .HeaderText = Resource.CResourceUtility.getResource("Count_Current"), .ReadOnly = True, .Width = 120})
            For Each tag As String In functionLimitGridTags()
                Dim dataType As FunctionLimitGridDataTypeEnum
                Select Case tag
                    Case "EnableCopy", "EnableScan", "EnableFaxSend", "EnablePrint", "EnablePrintSend"
                        dataType = FunctionLimitGridDataTypeEnum.Type_ColorAndBlack
                    Case "EnableBox"
                        dataType = FunctionLimitGridDataTypeEnum.Type_Boolean
                    Case "EnableScanAddressManualInput"
                        dataType = FunctionLimitGridDataTypeEnum.Type_EnableAddressManualInput
                    Case Else
                        dataType = FunctionLimitGridDataTypeEnum.Type_EnableDisable
                End Select
                m_FunctionLimitDataGridDataTypeTable(tag) = dataType
                Dim row As DataGridViewRow = .Rows(.Rows.Add(Resource.CResourceUtility.getResource(tag)))
                row.Tag = tag
                setFunctionLimitGridItems(row, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' The values a grid row's function takes, the setting that allows it first; with the blank
    ''' Undefined entry last where the users edited differ.
    ''' </summary>
    Private Function functionLimitItems(ByVal dataType As FunctionLimitGridDataTypeEnum, ByVal withUndefined As Boolean) As ArrayList
        Dim items As New ArrayList
        Select Case dataType
            Case FunctionLimitGridDataTypeEnum.Type_ColorAndBlack
                items.Add(New v2.Library.Combo.CComboBoxListItem("All", Resource.CResourceUtility.getResource("EnableColorBlack")))
                items.Add(New v2.Library.Combo.CComboBoxListItem("BlackOnly", Resource.CResourceUtility.getResource("EnableBlackOnly")))
                items.Add(New v2.Library.Combo.CComboBoxListItem("False", Resource.CResourceUtility.getResource("Prohibition")))
            Case FunctionLimitGridDataTypeEnum.Type_Boolean
                items.Add(New v2.Library.Combo.CComboBoxListItem("True", Resource.CResourceUtility.getResource("Permission")))
                items.Add(New v2.Library.Combo.CComboBoxListItem("False", Resource.CResourceUtility.getResource("Prohibition")))
            Case FunctionLimitGridDataTypeEnum.Type_EnableAddressManualInput
                items.Add(New v2.Library.Combo.CComboBoxListItem("On", Resource.CResourceUtility.getResource("Permission")))
                items.Add(New v2.Library.Combo.CComboBoxListItem("FaxOnly", Resource.CResourceUtility.getResource("FaxOnly")))
                items.Add(New v2.Library.Combo.CComboBoxListItem("Off", Resource.CResourceUtility.getResource("Prohibition")))
            Case Else
                items.Add(New v2.Library.Combo.CComboBoxListItem("On", Resource.CResourceUtility.getResource("Permission")))
                items.Add(New v2.Library.Combo.CComboBoxListItem("Off", Resource.CResourceUtility.getResource("Prohibition")))
        End Select
        If withUndefined Then
            items.Add(New v2.Library.Combo.CComboBoxListItem("", Resource.CResourceUtility.getResource("Undefined")))
        End If
        Return items
    End Function

    Private Sub setFunctionLimitGridItems(ByVal row As DataGridViewRow, ByVal withUndefined As Boolean)
        Dim cell As DataGridViewComboBoxCell = CType(row.Cells("colInst"), DataGridViewComboBoxCell)
        cell.DataSource = functionLimitItems(m_FunctionLimitDataGridDataTypeTable(CStr(row.Tag)), withUndefined)
        cell.DisplayMember = "DisplayMember"
        cell.ValueMember = "ValueMember"
    End Sub

    ''' <summary>The text a function's value shows (the Undefined text for no single value).</summary>
    Private Function functionLimitText(ByVal dataType As FunctionLimitGridDataTypeEnum, ByVal value As String) As String
        For Each item As v2.Library.Combo.CComboBoxListItem In functionLimitItems(dataType, True)
            If String.Equals(item.ValueMember, value, StringComparison.OrdinalIgnoreCase) Then Return item.DisplayMember
        Next
        Return Resource.CResourceUtility.getResource("Undefined")
    End Function

    ''' <summary>
    ''' The three-way value of a function allowed or not (allowed: colour and black, On or True).
    ''' </summary>
    Private Shared Function functionLimitValue(ByVal dataType As FunctionLimitGridDataTypeEnum, ByVal allowed As Boolean) As String
        Select Case dataType
            Case FunctionLimitGridDataTypeEnum.Type_ColorAndBlack
                Return If(allowed, "All", "False")
            Case FunctionLimitGridDataTypeEnum.Type_Boolean
                Return If(allowed, "True", "False")
            Case Else
                Return If(allowed, "On", "Off")
        End Select
    End Function

    Private Shared Function isFunctionAllowed(ByVal value As String) As Boolean
        Return Not (String.Equals(value, "False", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(value, "Off", StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>The one value a set of users' values comes to, "" where they differ.</summary>
    Private Shared Function commonValue(ByVal values As ICollection) As String
        Return Wizard.common.CUtil.CommonValue(values, Function(value) If(value Is Nothing, "", value.ToString))
    End Function

    ''' <summary>Shows one grid row: the value to write and the current one.</summary>
    Private Sub setGuiFunctionLimitRow(ByVal rowIndex As Integer, ByVal newValue As String, ByVal currentValue As String)
        Dim row As DataGridViewRow = dgvFunctionLimit.Rows(rowIndex)
        Dim dataType As FunctionLimitGridDataTypeEnum = m_FunctionLimitDataGridDataTypeTable(CStr(row.Tag))
        setFunctionLimitGridItems(row, newValue.Length = 0)
        row.Cells("colInst").Value = newValue
        row.Cells("colCurrent").Value = functionLimitText(dataType, currentValue)
    End Sub

    ''' <summary>
    ''' A two-state function (the sets hold the users' Is* values as their keys).
    ''' </summary>
    Private Sub setGuiFunctionLimitType1(ByVal rowIndex As Integer, ByVal newSet As Hashtable, ByVal currentSet As Hashtable)
        Dim dataType As FunctionLimitGridDataTypeEnum = m_FunctionLimitDataGridDataTypeTable(CStr(dgvFunctionLimit.Rows(rowIndex).Tag))
        Dim newValue As String = ""
        Dim currentValue As String = ""
        ConvertFunction2V50(dataType, newSet, newValue)
        ConvertFunction2V50(dataType, currentSet, currentValue)
        setGuiFunctionLimitRow(rowIndex, newValue, currentValue)
    End Sub

    ''' <summary>A three-way function (the lists hold the users' values).</summary>
    Private Sub setGuiFunctionLimitType2(ByVal rowIndex As Integer, ByVal newList As ArrayList, ByVal currentList As ArrayList)
        setGuiFunctionLimitRow(rowIndex, commonValue(newList), commonValue(currentList))
    End Sub

    Private Sub setGuiFunctionLimitAddressManualInput(ByVal rowIndex As Integer, ByVal newList As ArrayList, ByVal currentList As ArrayList)
        setGuiFunctionLimitRow(rowIndex, commonValue(newList), commonValue(currentList))
    End Sub

    ''' <summary>
    ''' Writes a function's grid setting to a user; the Undefined entry (users that differ) and a
    ''' function the grid does not list keep the original user's value.
    ''' </summary>
    Private Sub updateFunctionLimitGridToData(ByVal tag As String, ByRef target As String, ByVal original As String)
        For Each row As DataGridViewRow In dgvFunctionLimit.Rows
            If tag.Equals(row.Tag) Then
                Dim value As Object = row.Cells("colInst").Value
                target = If(value Is Nothing OrElse value.ToString.Length = 0, original, value.ToString)
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' The two-state value ("True"/"False") of the users' three-way values: "False" where any user
    ''' is not allowed the function.
    ''' </summary>
    Private Sub ConvertFunction2V30(ByVal dataType As FunctionLimitGridDataTypeEnum, ByVal values As ArrayList, ByRef result As String)
        Dim allowed As Boolean = True
        For Each value As Object In values
            allowed = allowed AndAlso isFunctionAllowed(If(value Is Nothing, "", value.ToString))
        Next
        result = CStr(allowed)
    End Sub

    ''' <summary>
    ''' The three-way value of the users' two-state values (the set's keys): "" where they differ.
    ''' </summary>
    Private Sub ConvertFunction2V50(ByVal dataType As FunctionLimitGridDataTypeEnum, ByVal values As Hashtable, ByRef result As String)
        If values.Count = 1 Then
            For Each key As Object In values.Keys
                result = functionLimitValue(dataType, CBool(key))
            Next
        Else
            result = ""
        End If
    End Sub

    ''' <summary>
    ''' In the mixed style both views show the functions: a setting chosen in the grid is shown in
    ''' the check list (and the manual address input in its list), and the other way round.
    ''' </summary>
    Private m_IsFunctionLimitSyncing As Boolean

    Private Sub afterDgvFunctionLimitCellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If m_IsFunctionLimitSyncing OrElse e.RowIndex < 0 OrElse m_FuctionLimitStyle <> common.CUtil.FunctinLimitTypeEnum.Mixed Then Return
        Dim row As DataGridViewRow = dgvFunctionLimit.Rows(e.RowIndex)
        Dim tag As String = CStr(row.Tag)
        Dim value As String = If(row.Cells("colInst").Value Is Nothing, "", row.Cells("colInst").Value.ToString)
        m_IsFunctionLimitSyncing = True
        Try
            If tag = "EnableScanAddressManualInput" Then
                cmbAddressManualInput.SelectedValue = value
            ElseIf m_FunctionLimitTag2IndexTable.ContainsKey(tag) Then
                clbFunctionLimit.SetItemCheckState(m_FunctionLimitTag2IndexTable(tag), _
                    If(value.Length = 0, CheckState.Indeterminate, If(isFunctionAllowed(value), CheckState.Checked, CheckState.Unchecked)))
            End If
        Finally
            m_IsFunctionLimitSyncing = False
        End Try
    End Sub

    Private Sub afterFunctionLimitCheckListValueChanged(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        If m_IsFunctionLimitSyncing OrElse m_FuctionLimitStyle <> common.CUtil.FunctinLimitTypeEnum.Mixed OrElse e.NewValue = CheckState.Indeterminate Then Return
        For Each entry As KeyValuePair(Of String, Integer) In m_FunctionLimitTag2IndexTable
            If entry.Value = e.Index Then setFunctionLimitGridValue(entry.Key, e.NewValue = CheckState.Checked)
        Next
    End Sub

    Private Sub afterManualInputComboChanged(ByVal sender As Object, ByVal e As EventArgs)
        If m_IsFunctionLimitSyncing OrElse m_FuctionLimitStyle <> common.CUtil.FunctinLimitTypeEnum.Mixed OrElse cmbAddressManualInput.SelectedValue Is Nothing Then Return
        setFunctionLimitGridValue("EnableScanAddressManualInput", cmbAddressManualInput.SelectedValue.ToString)
    End Sub

    ''' <summary>
    ''' The administrator type chosen decides which of its detail boxes may be set.
    ''' </summary>
    Private Sub afterEmpowermentAdminTypeComboChanged(ByVal sender As Object, ByVal e As EventArgs)
        SetControlEnable()
    End Sub

    Private Sub setFunctionLimitGridValue(ByVal tag As String, ByVal allowed As Boolean)
        If m_FunctionLimitDataGridDataTypeTable.ContainsKey(tag) Then setFunctionLimitGridValue(tag, functionLimitValue(m_FunctionLimitDataGridDataTypeTable(tag), allowed))
    End Sub

    Private Sub setFunctionLimitGridValue(ByVal tag As String, ByVal value As String)
        m_IsFunctionLimitSyncing = True
        Try
            For Each row As DataGridViewRow In dgvFunctionLimit.Rows
                If tag.Equals(row.Tag) Then row.Cells("colInst").Value = value
            Next
        Finally
            m_IsFunctionLimitSyncing = False
        End Try
    End Sub

#End Region

End Class
End Namespace
