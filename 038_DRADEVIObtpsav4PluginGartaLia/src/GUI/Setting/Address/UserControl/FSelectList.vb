' The build symbol picks the plug-in library and the device-data version behind MfpData, with
' GartaLia and DataObjectV42 when none is defined. The constructor rebuilds the caller's list here
' column by column and row by row. Load then preselects the row whose second column equals
' SelectedID, so the caller sets that property before showing the dialog. OK puts the chosen row's
' second column into SelectedID and closes with OK.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#End If

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' Picks one row of a list that a destination page hands in (speed dials, groups or boxes).
    ''' SelectedID is the number shown in the row's second column.
    ''' </summary>
    Public Class FSelectList
        Inherits Form

        Public Enum DataType
            SelectDial
            SelectGroup
            SelectBoxFromProgram
        End Enum

        Friend ToolTip1 As New ToolTip
        ''' <summary>
        ''' MultiSelect is off, so OK takes the single selected row.
        ''' </summary>
        Friend lstSelect As New ListView With {.Name = "lstSelect", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Friend pnlButtons_No As New Panel With {.Name = "pnlButtons_No", .Dock = DockStyle.Bottom, .Height = 40}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 300, .Top = 8, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 396, .Top = 8, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' Empty until the caller sets it; after OK it holds the chosen row's second-column text.
        ''' </summary>
        Public Property SelectedID() As String = ""

        Public Sub New(ByVal objOwner As Form, ByVal objParameterInfo As CParameterInfo, ByVal objDeviceInfo As MfpData.CDevice, _
                       ByVal objList As ListView, ByVal strTitleKey As String, ByVal enmType As DataType)
            Me.Name = "FSelectList"
            Me.Owner = objOwner
            Me.Text = CResource.GetResource(strTitleKey, "", "")
            Me.ClientSize = New Drawing.Size(500, 320)
            pnlButtons_No.Controls.AddRange(New Control() {btnOK, btnCancel})
            Me.Controls.AddRange(New Control() {lstSelect, pnlButtons_No})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            ' Columns are copied with their widths, so the rows line up as in the source list.
            For Each objColumn As ColumnHeader In objList.Columns
                lstSelect.Columns.Add(objColumn.Text, objColumn.Width)
            Next
            ' Rows are built anew from the texts: under Mono a cloned row keeps its sub-items' places in the hidden list and draws them there.
            For Each objItem As ListViewItem In objList.Items
                Dim objRow As ListViewItem = lstSelect.Items.Add(objItem.Text)
                ' Starts at 1 because sub-item 0 is the row's own text, already added above.
                For i As Integer = 1 To objItem.SubItems.Count - 1
                    objRow.SubItems.Add(objItem.SubItems(i).Text)
                Next
                ' The Tag is assigned, not rebuilt, so both rows refer to the same object.
                objRow.Tag = objItem.Tag
            Next
            CFormUtility.SetControlStyle(Me, ToolTip1)
        End Sub

        Private Sub FSelectList_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            For Each objItem As ListViewItem In lstSelect.Items
                ' Rows with only one column are skipped, so they cannot be preselected.
                If objItem.SubItems.Count > 1 AndAlso objItem.SubItems(1).Text = SelectedID Then
                    objItem.Selected = True
                    ' Scrolls the preselected row into view in a long list.
                    objItem.EnsureVisible()
                End If
            Next
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' With nothing selected, OK does nothing and the dialog stays open.
            If lstSelect.SelectedItems.Count = 0 Then Return
            ' The ID is read from the second column, so the handed-in list must have at least two
            ' columns.
            SelectedID = lstSelect.SelectedItems(0).SubItems(1).Text
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class
End Namespace
