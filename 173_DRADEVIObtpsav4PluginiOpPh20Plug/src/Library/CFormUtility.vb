Namespace Library
    ''' <summary>
    ''' Common set-up of the plugin's windows: texts and tooltips from the resources by control
    ''' path, context menus, list views, dialog size and help.
    ''' </summary>
    Public Class CFormUtility

        ''' <summary>
        ''' The client sizes of the plugin's dialogs.
        ''' </summary>
        Public Enum FormSizeType
            Size_400_180
            Size_400_240
            Size_480_360
            Size_600_440
            Size_600_490
            Size_760_550
        End Enum

#Region "Resources"
        ''' <summary>
        ''' Sets the text of the window and of every control below it from the resource named by
        ''' its path, e.g. GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.btnAdd_AcsD, and its
        ''' tooltip from the same path with .ToolTip. A control without a resource keeps its text.
        ''' </summary>
        Public Shared Sub SetControlStyle(ByVal target As Control, ByVal objToolTip As ToolTip)
            Dim rootName As String = target.GetType().FullName
            SetText(target, rootName)
            SetChildren(target, rootName, objToolTip)
        End Sub

        Private Shared Sub SetChildren(ByVal parent As Control, ByVal parentKey As String, ByVal objToolTip As ToolTip)
            For Each ctrl As Control In parent.Controls
                Dim key As String = parentKey & "." & ctrl.Name
                ' A control of the plugin (UCtl*) sets its own texts under its own type name.
                If Not (TypeOf ctrl Is UserControl AndAlso ctrl.GetType().Assembly Is GetType(CFormUtility).Assembly) Then
                    SetText(ctrl, key)
                    If objToolTip IsNot Nothing Then
                        Dim tip As String = CResource.GetResource(key & ".ToolTip", "", "")
                        If Not String.IsNullOrEmpty(tip) Then objToolTip.SetToolTip(ctrl, tip)
                    End If
                    If TypeOf ctrl Is ListView Then
                        SetColumns(CType(ctrl, ListView), key)
                    Else
                        SetChildren(ctrl, key, objToolTip)
                    End If
                End If
            Next
        End Sub

        Private Shared Sub SetText(ByVal ctrl As Control, ByVal key As String)
            Dim text As String = CResource.GetResource(key, "", "")
            If Not String.IsNullOrEmpty(text) Then ctrl.Text = text
        End Sub

        Private Shared Sub SetColumns(ByVal list As ListView, ByVal key As String)
            For i As Integer = 0 To list.Columns.Count - 1
                Dim text As String = CResource.GetResource(key & ".Col" & i.ToString(), "", "")
                If Not String.IsNullOrEmpty(text) Then list.Columns(i).Text = text
            Next
        End Sub

        ''' <summary>
        ''' Sets the texts of a context menu's items from the window's MenuItem_n (MenuItem_n_m
        ''' for sub-items) resources, in menu order.
        ''' </summary>
        Public Shared Sub SetResourceContext(ByVal target As Control, ByVal objMenu As ContextMenu)
            If objMenu Is Nothing Then Return
            SetMenuItems(objMenu.MenuItems, target.GetType().FullName & ".MenuItem")
        End Sub

        Private Shared Sub SetMenuItems(ByVal items As Menu.MenuItemCollection, ByVal key As String)
            For i As Integer = 0 To items.Count - 1
                Dim itemKey As String = key & "_" & i.ToString()
                If items(i).Text <> "-" Then
                    Dim text As String = CResource.GetResource(itemKey, "", "")
                    If Not String.IsNullOrEmpty(text) Then items(i).Text = text
                End If
                SetMenuItems(items(i).MenuItems, itemKey)
            Next
        End Sub
#End Region

#Region "Styles"
        ''' <summary>
        ''' A detail list with full-row selection, the given context menu and state icons;
        ''' blnMultiSelect lets several rows be selected.
        ''' </summary>
        Public Shared Sub SetListViewStyle(ByVal target As ListView, ByVal objMenu As ContextMenu, ByVal objImageList As ImageList, ByVal blnMultiSelect As Boolean)
            With target
                .View = View.Details
                .FullRowSelect = True
                .HideSelection = False
                .MultiSelect = blnMultiSelect
                .ContextMenu = objMenu
                If objImageList IsNot Nothing Then .SmallImageList = objImageList
            End With
        End Sub

        ''' <summary>
        ''' A dialog of the given size with its OK and Cancel buttons, its help file and, with
        ''' blnSetResource, its texts and tooltips. blnFixedSize makes the border fixed;
        ''' blnShowInTaskbar shows it in the task bar.
        ''' </summary>
        Public Shared Sub SetFormStyle(ByVal target As Form, ByVal enmSize As FormSizeType, _
                                       ByVal btnOK As Button, ByVal btnCancel As Button, ByVal btnApply As Button, _
                                       ByVal objToolTip As ToolTip, ByVal objHelpProvider As HelpProvider, ByVal strHelpFolderPath As String, _
                                       ByVal blnFixedSize As Boolean, ByVal blnShowInTaskbar As Boolean, ByVal blnSetResource As Boolean)
            Dim parts() As String = enmSize.ToString().Split("_"c)
            ' The buttons, and what stands in their row (the help link), keep their distance from
            ' the bottom when the dialog is sized here or after (a dialog that hides a part).
            If btnOK IsNot Nothing Then
                For Each ctrl As Control In btnOK.Parent.Controls
                    If ctrl.Top >= btnOK.Top Then ctrl.Anchor = (ctrl.Anchor And Not AnchorStyles.Top) Or AnchorStyles.Bottom
                Next
            End If
            target.ClientSize = New Drawing.Size(CInt(parts(1)), CInt(parts(2)))
            If blnFixedSize Then
                target.FormBorderStyle = FormBorderStyle.FixedDialog
                target.MaximizeBox = False
                target.MinimizeBox = False
            End If
            target.ShowInTaskbar = blnShowInTaskbar
            target.StartPosition = FormStartPosition.CenterParent
            If btnOK IsNot Nothing Then target.AcceptButton = btnOK
            If btnCancel IsNot Nothing Then target.CancelButton = btnCancel
            If objHelpProvider IsNot Nothing Then
                objHelpProvider.HelpNamespace = strHelpFolderPath & GUI.CParameterInfo.HELP_FILE_NAME
                objHelpProvider.SetHelpNavigator(target, HelpNavigator.Topic)
            End If
            If blnSetResource Then SetControlStyle(target, objToolTip)
        End Sub

        ''' <summary>
        ''' Fills a combo or list box with a list of CComboBoxListItem: each shows its DisplayMember
        ''' and stands for its ValueMember.
        ''' </summary>
        Public Shared Sub SetComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub

        ''' <summary>
        ''' Opens the window's help topic, when the help file exists.
        ''' </summary>
        Public Shared Sub DoShowHelp(ByVal target As Form, ByVal objHelpProvider As HelpProvider)
            If objHelpProvider Is Nothing OrElse Not IO.File.Exists(objHelpProvider.HelpNamespace) Then Return
            Help.ShowHelp(target, objHelpProvider.HelpNamespace, objHelpProvider.GetHelpNavigator(target), objHelpProvider.GetHelpKeyword(target))
        End Sub
#End Region

    End Class
End Namespace
