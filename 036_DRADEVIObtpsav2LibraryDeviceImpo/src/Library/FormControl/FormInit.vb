' Gives Windows Forms dialogs a common look. It localizes the text of forms, controls, tooltips
' and menus by building dotted resource codes from the form's type name and the names of its
' nested controls. It places the standard header and footer controls at fixed coordinates and
' sizes dialogs from a FormSizeType. SetFormStyle is the main entry: it sets the dialog
' properties, then walks the control tree through SetResourceForm and SetResourceText, then fixes
' the size and the help provider. Menus are localized separately through SetResourceMenu or
' SetResourceContext, and the other shared helpers format field labels, position dialogs and
' select input text.
Imports System.Globalization
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Check
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Localize

#Region "FormInit"

Namespace Library.FormControl
Public Class FormInit
    Public Const NECESSARY_MARK = "*"
    Public Const HELP_NAMESPACE As String = "AdminToolHelp.chm"
    Public Const DEFAULT_BUTTON_HEIGHT As Integer = 24
    Public Const DEFAULT_BUTTON_WIDTH As Integer = 108
    Public Const DEFAULT_HELP_HEIGHT As Integer = 20
    Public Const DEFAULT_HELP_WIDTH As Integer = 100
    Public Const DEFAULT_HELP_LEFT As Integer = 8

    ''' <summary>
    ''' These are instance fields, while every public member is Shared, so they are only computed
    ''' when an instance is created; the result is the startup folder joined to AdminToolHelp.chm
    ''' with the platform separator.
    ''' </summary>
    Dim myStartupPath As String = Application.StartupPath
    Dim myHelpNameSpace As String = myStartupPath & Path.DirectorySeparatorChar & HELP_NAMESPACE

#Region "SetResource"

    ''' <summary>
    ''' The caption is looked up under the form's full type name alone, and child controls are then
    ''' looked up under that same name as a prefix, so the form's code and its controls' codes share
    ''' one root.
    ''' </summary>
    Private Shared Sub SetResourceForm(ByVal frm As Form, Optional ByVal objToolTip As ToolTip = Nothing)

        If Trim(frm.GetType.ToString) <> "" Then
            frm.Text = Resource.GetResource(frm.GetType.ToString, "", "")
        End If

        SetResourceText(frm.GetType.ToString, frm.Controls, objToolTip)

    End Sub

    ''' <summary>
    ''' Walks the whole control tree recursively; parentCtlName is the Name of the direct container,
    ''' so footer buttons move only when they sit directly in a control named pnlFooter.
    ''' bFoundPnlFooter is only ever set to True, never reset, so the caller must pass it in as
    ''' False. The coordinates fit a 594-pixel-wide layout: the header spans 0 to 48 and the footer
    ''' spans 367 to 415.
    ''' </summary>
    Public Shared Sub SetLabelPosition(ByVal ctls As System.Windows.Forms.Control.ControlCollection, ByVal parentCtlName As String, ByRef bFoundPnlFooter As Boolean)
        For Each ctl As Control In ctls
            '     Header
            Select Case ctl.Name
                Case "lblTitle"
                    With ctl
                        .Left = 8
                        .Top = 12
                        .Width = 464
                        .Height = 28
                    End With
                Case "lblProcess"
                    With ctl
                        .Left = 540
                        .Top = DEFAULT_BUTTON_HEIGHT
                        .Width = 40
                        .Height = 16
                    End With
                    ' DirectCast throws InvalidCastException if a control with this name is not a
                    ' Label; the same holds for the button and link cases below.
                    DirectCast(ctl, Label).TextAlign = ContentAlignment.BottomCenter
                Case "lblGuidunce"
                    With ctl
                        .Left = 16
                        .Top = 338
                        .Height = 27
                        .Width = 568
                    End With
                Case "pnlHeader"
                    With ctl
                        .Left = 0
                        .Top = 0
                        .Height = 48
                        .Width = 594
                    End With
                Case "pnlFooter"
                    With ctl
                        .Left = 0
                        .Top = 367
                        .Height = 48
                        .Width = 594
                    End With
                    bFoundPnlFooter = True
                ' With a button width of 108, btnBack ends at 352, so btnNext at 353 sits 1 pixel
                ' to its right; btnCancel at 472 leaves an 11-pixel gap after btnNext, which ends
                ' at 461.
                Case "btnBack"
                    If parentCtlName = "pnlFooter" Then
                        With ctl
                            .Left = 244
                            .Top = 12
                            .Height = DEFAULT_BUTTON_HEIGHT
                            .Width = DEFAULT_BUTTON_WIDTH
                        End With
                    End If
                    ' The text alignment is applied whatever the parent is, so any button with
                    ' this name that is 24 pixels or shorter gets top-centred text.
                    With DirectCast(ctl, Button)
                        If .Height <= DEFAULT_BUTTON_HEIGHT Then
                            .TextAlign = ContentAlignment.TopCenter
                        End If
                    End With
                Case "btnNext"
                    If parentCtlName = "pnlFooter" Then
                        With ctl
                            .Left = 353
                            .Top = 12
                            .Height = DEFAULT_BUTTON_HEIGHT
                            .Width = DEFAULT_BUTTON_WIDTH
                        End With
                    End If
                    With DirectCast(ctl, Button)
                        If .Height <= DEFAULT_BUTTON_HEIGHT Then
                            .TextAlign = ContentAlignment.TopCenter
                        End If
                    End With
                Case "btnCancel"
                    If parentCtlName = "pnlFooter" Then
                        With ctl
                            .Left = 472
                            .Top = 12
                            .Height = DEFAULT_BUTTON_HEIGHT
                            .Width = DEFAULT_BUTTON_WIDTH
                        End With
                    End If
                    With DirectCast(ctl, Button)
                        If .Height <= DEFAULT_BUTTON_HEIGHT Then
                            .TextAlign = ContentAlignment.TopCenter
                        End If
                    End With
                Case "btnOK"
                    If parentCtlName = "pnlFooter" Then
                        With ctl
                            .Left = 360
                            .Top = 12
                            .Height = DEFAULT_BUTTON_HEIGHT
                            .Width = DEFAULT_BUTTON_WIDTH
                        End With
                    End If
                    With DirectCast(ctl, Button)
                        If .Height <= DEFAULT_BUTTON_HEIGHT Then
                            .TextAlign = ContentAlignment.TopCenter
                        End If
                    End With

                ' Only the size is normalised here, so btnImport keeps its designed location.
                Case "btnImport"
                    If parentCtlName = "pnlFooter" Then
                        With ctl
                            .Height = DEFAULT_BUTTON_HEIGHT
                            .Width = DEFAULT_BUTTON_WIDTH
                        End With
                    End If

                Case "lnkHelp"
                    If parentCtlName = "pnlFooter" Then
                        With ctl
                            .Left = DEFAULT_HELP_LEFT
                            .Top = 16
                            .Width = DEFAULT_HELP_WIDTH
                            .Height = DEFAULT_HELP_HEIGHT
                        End With
                    End If
                    DirectCast(ctl, LinkLabel).TextAlign = System.Drawing.ContentAlignment.TopLeft
                ' Controls with no named case still get the default alignment: link labels become
                ' top-left, and buttons 24 pixels or shorter become top-centred.
                Case Else
                    If TypeOf ctl Is LinkLabel Then
                        DirectCast(ctl, LinkLabel).TextAlign = ContentAlignment.TopLeft
                    ElseIf TypeOf ctl Is Button Then
                        With DirectCast(ctl, Button)
                            If .Height <= 24 Then
                                .TextAlign = ContentAlignment.TopCenter
                            End If
                        End With
                    End If
            End Select

            ' Passes this control's own name as the parent, so a button nested one level deeper,
            ' for example inside a panel within pnlFooter, is not repositioned.
            SetLabelPosition(ctl.Controls, ctl.Name, bFoundPnlFooter)
        Next

    End Sub

    Private Sub SetPosition(ByVal ctl As Control)
        With ctl
            .Left = 504
            .Top = 8
        End With
    End Sub

    ''' <summary>
    ''' Top is left unchanged, so the caller keeps vertical placement. An empty array has upper
    ''' bound -1 and the loop does nothing.
    ''' </summary>
    Public Shared Sub SetButtonStyle(ByVal objButtons() As Button)

        For i As Integer = 0 To objButtons.GetUpperBound(0)
            With objButtons(i)
                .Left = 470
                .Height = 23
                .Width = 112
            End With
        Next

    End Sub

    ''' <summary>
    ''' For example, namespace "App.frmEdit" and control "btnOK" give "App.frmEdit.btnOK".
    ''' </summary>
    Private Shared Function GetResourceCodeByControl(ByVal strNameSpace As String, ByVal objCtl As Control) As String

        Return strNameSpace & "." & objCtl.Name.ToString

    End Function

    ''' <summary>
    ''' The prefix grows by one control name per level, so lblName inside grpUser on frmEdit is
    ''' looked up as "App.frmEdit.grpUser.lblName". The control's Tag and current Text are passed
    ''' along with the code. Only types accepted by IsDispLabelControl have their Text replaced;
    ''' text boxes, combo boxes and panels keep theirs.
    ''' </summary>
    Private Shared Sub SetResourceText(ByVal strNameSpace As String, ByVal objCtls As Control.ControlCollection, Optional ByVal objToolTip As ToolTip = Nothing)
        Dim blnHasToolTip As Boolean
        Dim strResourceCode As String

        For Each objCtl As Control In objCtls
            If IsDispLabelControl(objCtl) = True Then
                strResourceCode = GetResourceCodeByControl(strNameSpace, objCtl)
                objCtl.Text = Resource.GetResource(strResourceCode, objCtl.Tag, objCtl.Text)
            End If
            ' Every control is offered to SetToolTip when a ToolTip is supplied; SetToolTip does
            ' its own type filtering.
            If Not objToolTip Is Nothing Then
                blnHasToolTip = SetToolTip(strNameSpace, objCtl, objToolTip)
            Else
                blnHasToolTip = False
            End If

            ' Children get the ToolTip only when SetToolTip returns True. Psa-named composite
            ' controls return False, so their inner controls are localized but get no tooltips.
            If blnHasToolTip = True Then
                SetResourceText(strNameSpace & "." & objCtl.Name.ToString, objCtl.Controls, objToolTip)
            Else
                SetResourceText(strNameSpace & "." & objCtl.Name.ToString, objCtl.Controls)
            End If

        Next

    End Sub


    ''' <summary>
    ''' Context menu items are keyed under the owning control's type name, just as form menus are
    ''' keyed under the form's type name.
    ''' </summary>
    Public Shared Sub SetResourceContext(ByVal objControl As Control, ByVal objContextMenu As ContextMenu)
        Dim strNameSpace As String = objControl.GetType.ToString

        SetResourceMenuItems(strNameSpace, "", objContextMenu.MenuItems)
    End Sub

    Public Shared Sub SetResourceMenu(ByVal frm As Form, ByVal objMainMenu As MainMenu)
        Dim strNameSpace As String = frm.GetType.ToString

        SetResourceMenuItems(strNameSpace, "", objMainMenu.MenuItems)
    End Sub

    ''' <summary>
    ''' Each level appends "_" plus the item's position to the inherited index path. For example,
    ''' the second child (index 1) of the first top-level item (index 0) on frmMain becomes
    ''' "App.frmMain.MenuItem_0_1". The recursion passes down only the index path, not the full
    ''' code.
    ''' </summary>
    Private Shared Sub SetResourceMenuItems(ByVal strNameSpace As String, ByVal strParentIndex As String, ByVal objMenuItemCollection As Menu.MenuItemCollection)
        Dim strResourceIndex As String
        Dim strResourceCode As String = ""

        For Each objMenuItem As MenuItem In objMenuItemCollection
            With objMenuItem
                strResourceIndex = strParentIndex & GetIndex(objMenuItem.Index)
                strResourceCode = strNameSpace & "." & GetName(objMenuItem) & strResourceIndex
                .Text = Resource.GetResource(strResourceCode, "", objMenuItem.Text)
                If .MenuItems.Count > 0 Then
                    SetResourceMenuItems(strNameSpace, strResourceIndex, .MenuItems)
                End If
            End With
        Next
    End Sub

    Private Shared Function GetIndex(ByVal intIndex As Integer) As String

        Return "_" & intIndex.ToString

    End Function

    ''' <summary>
    ''' This returns the short runtime type name of the item, so a plain MenuItem contributes
    ''' "MenuItem" to the code whatever the item's caption is.
    ''' </summary>
    Private Shared Function GetName(ByVal objItem As Object) As String

        Return objItem.GetType.Name

    End Function
    ''' <summary>
    ''' Only the last dot-separated segment of the full type name is compared. Any class named
    ''' exactly Label matches whatever its namespace is, while a derived class with another name
    ''' does not.
    ''' </summary>
    Private Shared Function IsDispLabelControl(ByVal objCtl As Control) As Boolean
        Dim strTypes() As String = objCtl.GetType.ToString.Split(New Char() {"."c})

        Select Case strTypes(UBound(strTypes))
            Case "Label"
                Return True
            Case "CheckBox"
                Return True
            Case "RadioButton"
                Return True
            Case "Button"
                Return True
            Case "GroupBox"
                Return True
            Case "MenuItem"
                Return True
            Case "LinkLabel"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' This is the same set as IsDispLabelControl, except that GroupBox and MenuItem are left out,
    ''' so group boxes get localized text but no tooltip.
    ''' </summary>
    Private Shared Function IsDispToolTip(ByVal objCtl As Control) As Boolean
        Dim strTypes() As String = objCtl.GetType.ToString.Split(New Char() {"."c})

        Select Case strTypes(UBound(strTypes))
            Case "Label"
                Return True
            Case "CheckBox"
                Return True
            Case "RadioButton"
                Return True
            Case "Button"
                Return True
            Case "LinkLabel"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' The log line is the code, number and text joined by commas; any exception raised while
    ''' logging is caught and discarded, so the caller carries on.
    ''' </summary>
    Private Shared Sub AddLog(ByVal strResourceCode As String, ByVal strResourceNo As String, ByVal strText As String)

        Try
            Log.ApendLog(strResourceCode & "," & strResourceNo & "," & strText, "")

            Exit Sub
        Catch ex As Exception
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' The type is taken from the last dot-separated segment of ctl.ToString. Psa-named controls
    ''' keep their text; every other control gets text looked up with its Tag as the code.
    ''' </summary>
    Private Shared Sub SetLabel(ByVal ctl As Control, ByVal sResource As String)
        Dim strTypes() As String = ctl.ToString.Split(New Char() {"."c})

        Select Case strTypes(UBound(strTypes))
            Case "PsaCheckAndText"
            Case "PsaCheckBox"
            Case "PsaComboBox"
            Case "PsaEraseSetting"
            Case "PsaLabel"
            Case "PsaNumeric"
            Case "PsaNumericUnit"
            Case "PsaTextBox"
            Case Else
                ctl.Text = Resource.GetResource(ctl.Tag, "", "")
        End Select

    End Sub

    ''' <summary>
    ''' The tooltip code is the namespace, a dot, the control name and "_ToolTip". A blank or
    ''' whitespace-only result sets nothing, so any tooltip already assigned stays. The return value
    ''' only controls whether the tooltip is passed on to children.
    ''' </summary>
    Private Shared Function SetToolTip(ByVal strNameSpace As String, ByVal ctl As Control, ByVal objToolTip As ToolTip) As Boolean
        Dim strTypes() As String
        Dim strResourceCode As String
        Dim strTooltip As String
        Dim blnHasToolTip As Boolean = True

        If IsDispToolTip(ctl) = True Then
            strResourceCode = strNameSpace & "." & ctl.Name & "_ToolTip"
            strTooltip = Trim(Resource.GetResource(strResourceCode, "", ""))
            If Trim(strTooltip) <> "" Then
                objToolTip.SetToolTip(ctl, strTooltip)
            End If
        End If

        ' The Psa type check reads ctl.ToString here, whereas IsDispToolTip reads GetType, so the
        ' two tests can see different strings for the same control.
        strTypes = ctl.ToString.Split(New Char() {"."c})

        Select Case strTypes(UBound(strTypes))
            Case "PsaCheckAndText"
                blnHasToolTip = False
            Case "PsaCheckBox"
                blnHasToolTip = False
            Case "PsaComboBox"
                blnHasToolTip = False
            Case "PsaEraseSetting"
                blnHasToolTip = False
            Case "PsaLabel"
                blnHasToolTip = False
            Case "PsaNumeric"
                blnHasToolTip = False
            Case "PsaNumericUnit"
                blnHasToolTip = False
            Case "PsaTextBox"
                blnHasToolTip = False
        End Select

        Return blnHasToolTip

    End Function

#End Region

#Region "Utility"
    Public Shared Sub TextBox_CellSelect(ByVal objTextBox As TextBox)
        With objTextBox
            .SelectAll()
        End With
    End Sub
    ''' <summary>
    ''' The selection covers the displayed text from position 0; when the text is empty, Len gives 0
    ''' and nothing is selected.
    ''' </summary>
    Public Shared Sub UpDown_CellSelect(ByVal objUpdown As NumericUpDown)
        With objUpdown
            .Select(0, Len(.Text))
        End With
    End Sub
    ''' <summary>
    ''' Help opens only if a keyword was set for the form on this provider. It uses the provider's
    ''' namespace and navigator, which SetFormStyle sets to strHelpPath and Topic.
    ''' </summary>
    Public Shared Sub DoShowHelp(ByVal objFrm As Form, ByVal objHelpProvider As HelpProvider)
        Dim sHelpKeyword As String

        sHelpKeyword = objHelpProvider.GetHelpKeyword(objFrm)
        If sHelpKeyword <> "" Then
            Help.ShowHelp(objFrm, objHelpProvider.HelpNamespace, objHelpProvider.GetHelpNavigator(objFrm), objHelpProvider.GetHelpKeyword(objFrm))
        End If

    End Sub

    ''' <summary>
    ''' The separator is re-read from the current culture on every call, for example "," under de-DE
    ''' and "." under en-US.
    ''' </summary>
    Public Shared Function GetNumberDecimalSeparator() As String
        Static strNumberDecimalSeparator As String
        strNumberDecimalSeparator = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator

        Return strNumberDecimalSeparator
    End Function

#End Region

#Region "*** Method section ***"
    ''' <summary>
    ''' Only the children are localized, under the control's type name; the control's own Text is
    ''' left alone.
    ''' </summary>
    Public Shared Sub SetControlStyle(ByVal objControl As Control, Optional ByVal objToolTip As ToolTip = Nothing)
        Dim strNameSpace As String = objControl.GetType.ToString

        SetResourceText(strNameSpace, objControl.Controls, objToolTip)

    End Sub
    Public Shared Sub SetFormStyle(ByVal frm As Form, _
                                   ByVal objFormSizeType As FormSizeType, _
                                    ByVal objAcceptButton As Button, _
                                    ByVal objCancelButton As Button, _
                                    ByVal objHelpProvider As HelpProvider, _
                                    ByVal strHelpPath As String, _
                                   Optional ByVal objToolTip As ToolTip = Nothing, _
                                   Optional ByVal bCloseButtonEnabled As Boolean = False, _
                                   Optional ByVal bShowInTaskBar As Boolean = False)
        Dim intFormHeight As Integer
        Dim intFormWidth As Integer

        '*****************
        '****
        ' set properties common for all dialogs
        '****
        '*****************
        With frm
            ' Turning off auto-scaling keeps the fixed pixel sizes set below from being rescaled
            ' by font or DPI.
            .AutoScaleMode = AutoScaleMode.None
            .StartPosition = FormStartPosition.CenterParent
            .KeyPreview = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

            ' In both branches the minimize box is off; the size grip is hidden only when
            ' bCloseButtonEnabled is False.
            If bCloseButtonEnabled = True Then
                .MinimizeBox = False
            Else
                .MinimizeBox = False
                .SizeGripStyle = SizeGripStyle.Hide
            End If
            .MaximizeBox = False
            .ShowInTaskbar = bShowInTaskBar

            If Not objAcceptButton Is Nothing Then
                .AcceptButton = objAcceptButton
            End If
            If Not objCancelButton Is Nothing Then
                .CancelButton = objCancelButton
            End If
        End With
        ' Localization runs after the dialog properties are set and before the size is fixed, so
        ' the form's Text and its controls are translated while the designer size is still in
        ' place.
        SetResourceForm(frm, objToolTip)

        ' Case Else keeps the current size and is reached only by a value outside the enum, such
        ' as CType(99, FormSizeType).
        Select Case objFormSizeType
            Case FormSizeType.Size_760_550
                intFormWidth = 760
                intFormHeight = 550
            Case FormSizeType.Size_600_440
                intFormWidth = 600
                intFormHeight = 440
            Case FormSizeType.Size_480_360
                intFormWidth = 480
                intFormHeight = 360
            Case FormSizeType.Size_400_240
                intFormWidth = 400
                intFormHeight = 240
            Case FormSizeType.Size_400_180
                intFormWidth = 400
                intFormHeight = 180
            Case Else
                intFormWidth = frm.Width
                intFormHeight = frm.Height
        End Select
        frm.Size = New Size(intFormWidth, intFormHeight)
        ' MinimumSize is set equal to Size, so the form cannot shrink below the chosen dimensions.
        frm.MinimumSize = New Size(intFormWidth, intFormHeight)

        ' strHelpPath is used only when a provider is given; DoShowHelp later reads these settings
        ' back.
        If Not objHelpProvider Is Nothing Then

            With objHelpProvider
                .HelpNamespace = strHelpPath
                .SetHelpNavigator(frm, HelpNavigator.Topic)
            End With

        End If

    End Sub

    ''' <summary>
    ''' Uses strLabelText if it is non-empty, otherwise the label's current text. A "{1}" gets half
    ''' and then all of intMaxLength: with 20 and "Name ({0}-{1})" the result is "Name (10-20)".
    ''' CInt rounds to even, so 25 gives 12 and 27 gives 14. A text with only "{0}" gets the maximum
    ''' length. Placeholders such as "{2}" make String.Format throw FormatException.
    ''' </summary>
    Public Shared Sub Initialize(ByVal lblTitle As Label, _
                                 ByVal intMaxLength As Integer, _
                                 ByVal blnNecessary As Boolean, _
                                 ByVal strLabelText As String, _
                                 Optional ByVal lblNecessary As Label = Nothing)
        Dim strLabel As String

        If Not lblTitle Is Nothing Then
            If strLabelText <> "" Then
                strLabel = strLabelText
            Else
                strLabel = lblTitle.Text
            End If
            If InStr(strLabel, "{1}") > 0 Then
                strLabel = String.Format(strLabel, CInt(intMaxLength / 2).ToString, intMaxLength.ToString)
            ElseIf InStr(strLabel, "{0}") > 0 Then
                strLabel = String.Format(strLabel, intMaxLength.ToString)
            End If

            ' A required field has its trailing spaces trimmed and "*" appended, so "Name "
            ' becomes "Name*". lblNecessary is only ever shown here, never hidden.
            If blnNecessary = True Then
                strLabel = Trim(strLabel) & "*"
                If Not lblNecessary Is Nothing Then
                    lblNecessary.Visible = True
                End If
            End If

            lblTitle.Text = strLabel
        End If

    End Sub
    ''' <summary>
    ''' With "{1}" present, "{0}" receives the minimum and "{1}" the maximum: min 0 and max 100 with
    ''' "Range {0}-{1}" give "Range 0-100". Decimal ToString follows the current culture, so 1.5
    ''' appears as "1,5" under de-DE. A Nothing label makes the whole call do nothing.
    ''' </summary>
    Public Shared Sub Initialize(ByVal lblTitle As Label, _
                                 ByVal decMaxValue As Decimal, _
                                 ByVal decMinValue As Decimal, _
                                 ByVal blnNecessary As Boolean, _
                                 ByVal strLabelText As String, _
                                 Optional ByVal lblNecessary As Label = Nothing)
        Dim strLabel As String

        If Not lblTitle Is Nothing Then
            If strLabelText <> "" Then
                strLabel = strLabelText
            Else
                strLabel = lblTitle.Text
            End If
            If InStr(strLabel, "{1}") > 0 Then
                strLabel = String.Format(strLabel, decMinValue.ToString, decMaxValue.ToString)
            ElseIf InStr(strLabel, "{0}") > 0 Then
                strLabel = String.Format(strLabel, decMaxValue.ToString)
            End If

            If blnNecessary = True Then
                strLabel = Trim(strLabel) & "*"
                If Not lblNecessary Is Nothing Then
                    lblNecessary.Visible = True
                End If
            End If

            lblTitle.Text = strLabel
        End If

    End Sub

    ''' <summary>
    ''' A dialog the same size as its parent is offset by 6 to the right and 12 down so both forms
    ''' stay visible; otherwise it is centred on the screen. SetFormStyle sets StartPosition to
    ''' CenterParent, so this must run after SetFormStyle and before the dialog is shown, or its
    ''' placement is overwritten.
    ''' </summary>
    Public Shared Sub SetFormPosition(ByVal frmParent As Form, ByVal frmDialog As Form)

        With frmDialog
            If frmParent.Size.Equals(.Size) Then
                .StartPosition = FormStartPosition.Manual
                .Top = frmParent.Top + 12
                .Left = frmParent.Left + 6
            Else
                .StartPosition = FormStartPosition.CenterScreen
            End If
        End With

    End Sub


#End Region

#Region "enum FormSizeType"

    ''' <summary>
    ''' Each member name gives the width, then the height, in pixels that SetFormStyle applies.
    ''' </summary>
    Public Enum FormSizeType
        Size_760_550
        Size_600_440
        Size_480_360
        Size_400_240
        Size_400_180
    End Enum

#End Region

End Class
End Namespace
#End Region
