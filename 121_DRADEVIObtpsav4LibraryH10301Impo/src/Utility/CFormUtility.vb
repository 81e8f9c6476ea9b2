' Applies shared look and behaviour to WinForms forms and labels. Each SetCommonFormStyle overload
' first turns off the maximize and minimize boxes of non-MDI forms and points the form's
' HelpProvider1 property at CConst.HELP_FOLDER. It then walks every nested control, adding
' select-all-on-focus handlers and help handlers on LinkLabels, and finally passes resources and
' tooltips to a CResourceUtility.SetResource overload. A LinkLabel click climbs to its form,
' repeats the HelpProvider1 lookup and calls DoShowHelp. Other helpers add required and colon
' marks to labels, place child dialogs and recolour list views.
Imports System.Reflection

Namespace Utility
''' <summary>This class utility for form functions.</summary>
Public Class CFormUtility
    ''' <summary>Necessary Mark define </summary>
    Private Const NECESSARY_MARK As String = "*"
    ''' <summary>Field End Mark define</summary>
    Private Const FIELD_END_MARK As String = ":"

    Private Const HELP_NAMESPACE As String = "AdminToolHelp.chm"

    Shared Sub New()
        Dim current As Assembly
        Dim startPath As String
        Dim help As String = ""
        current = System.Reflection.Assembly.GetExecutingAssembly
        startPath = System.Windows.Forms.Application.StartupPath
        help = help + System.IO.Path.DirectorySeparatorChar + HELP_NAMESPACE
    End Sub

    ''' <summary>Only set form stype.</summary>
    Public Shared Sub SetCommonFormStyle(ByVal frm As System.Windows.Forms.Form, ByVal objToolTip As ToolTip)
        ' The order is form settings, then focus and link handlers, then resources. CType(Nothing,
        ' MainMenu) gives the Nothing a static type so that overload resolution treats it as a
        ' MainMenu argument.
        Call setFormStyle1(frm)
        Call setTextBoxStyle(frm.Controls)
        Call CResourceUtility.SetResource(frm, objToolTip, CType(Nothing, MainMenu))
    End Sub

    ''' <summary>
    ''' The overloads run the same first two steps and differ only in which SetResource overload
    ''' they call. This one passes the controls that should get no tooltip.
    ''' </summary>
    Public Shared Sub SetCommonFormStyle(ByVal frm As System.Windows.Forms.Form, ByVal objToolTip As ToolTip, ByVal notToolTipControls() As System.Windows.Forms.Control)
        Call setFormStyle1(frm)
        Call setTextBoxStyle(frm.Controls)
        Call CResourceUtility.SetResource(frm, objToolTip, notToolTipControls)
    End Sub

    ''' <summary>Only set form stype.</summary>
    Public Shared Sub SetCommonFormStyle(ByVal frm As System.Windows.Forms.Form, ByVal targetName As String, ByVal objToolTip As ToolTip)
        Call setFormStyle1(frm)
        Call setTextBoxStyle(frm.Controls)
        Call CResourceUtility.SetResource(frm, targetName, objToolTip, Nothing)
    End Sub

    ''' <summary>Only set form stype.</summary>
    Public Shared Sub SetCommonFormStyle(ByVal frm As System.Windows.Forms.Form, ByVal targetControl As System.Windows.Forms.Control, ByVal objToolTip As ToolTip)
        Call setFormStyle1(frm)
        Call setTextBoxStyle(frm.Controls)
        Call CResourceUtility.SetResource(frm, targetControl, objToolTip, Nothing)
    End Sub

    ''' <summary>Set child panel control resource </summary>
    Public Shared Sub SetChildPanelControlResource(ByVal targetPanel As System.Windows.Forms.Control, ByVal rootNameSpace As String _
        , ByVal _toolTip As ToolTip)
        ' Only the panel's child collection is passed, not the panel itself.
        Call CResourceUtility.SetResource(rootNameSpace, targetPanel.Controls, _toolTip)
    End Sub

#Region "Form Style 1"

    ''' <summary>Set Form Style</summary>
    Private Shared Sub setFormStyle1(ByVal frm As System.Windows.Forms.Form)

        ' MDI children keep their boxes; only standalone forms lose maximize and minimize.
        If Not frm.IsMdiChild Then
            'DialogBox無 
            frm.MaximizeBox = False
            frm.MinimizeBox = False
            frm.ControlBox = True
        End If
        ' The help provider is found by reflection as a public property named HelpProvider1, and
        ' forms without it get no help setup. If the property returns Nothing, the exception that
        ' follows is caught and ignored like any other failure here.
        Try
            'Helpの設定
            Dim prop As System.Reflection.PropertyInfo = frm.GetType.GetProperty("HelpProvider1")
            If Not prop Is Nothing Then

                Dim hlpPvdr As HelpProvider = prop.GetValue(frm, Nothing)
                hlpPvdr.HelpNamespace = CConst.HELP_FOLDER
                hlpPvdr.SetHelpNavigator(frm, HelpNavigator.Topic)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>Set textbox AutoSelect</summary>
    Private Shared Sub setTextBoxStyle(ByVal ctrls As System.Windows.Forms.Control.ControlCollection)
        ' Recurses depth-first: each control gets its own handlers and then its children are
        ' processed, so controls nested in containers at any depth are covered.
        If ctrls Is Nothing Then
            Exit Sub
        End If


        For Each _Ctl As Windows.Forms.Control In ctrls
            Call setTextBoxStyle(_Ctl)
            Call setTextBoxStyle(_Ctl.Controls)

            If TypeOf (_Ctl) Is System.Windows.Forms.LinkLabel Then
                setHelpLinkLabelEvent(CType(_Ctl, LinkLabel))
            End If

        Next


    End Sub

    ''' <summary>Set Control style,if control have no property</summary>
    Private Shared Sub setTextBoxStyle(ByVal _Control As Control)

        If _Control Is Nothing Then
            Exit Sub
        End If


        ' This AddHandler has no guard, so styling the same form twice attaches the focus handler
        ' twice. SelectAll then runs twice, with the same visible result.
        If TypeOf (_Control) Is TextBox Then
            AddHandler CType(_Control, TextBox).GotFocus, AddressOf txtbox_GotFocus
        ElseIf TypeOf (_Control) Is NumericUpDown Then
            AddHandler CType(_Control, NumericUpDown).GotFocus, AddressOf numeric_GotFocus
        End If

    End Sub

    ''' <summary>Set Help LinkLabel eventhander</summary>
    Private Shared Sub setHelpLinkLabelEvent(ByVal o As LinkLabel)
        ' Removing the handler first keeps exactly one HelpLinkClicked subscription even when a
        ' form is styled more than once.
        RemoveHandler o.LinkClicked, AddressOf HelpLinkClicked
        AddHandler o.LinkClicked, AddressOf HelpLinkClicked
    End Sub

    Private Shared Sub txtbox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Shared Sub numeric_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Selects from 0 to the text length, which gives the same effect as SelectAll on a
        ' TextBox.
        CType(sender, NumericUpDown).Select(0, CType(sender, NumericUpDown).Text.Length)
    End Sub

    ''' <summary>Set child form start position</summary>
    Public Shared Sub SetChildFormPosition(ByVal parent As Form, ByVal child As Form)

        ' MDI children are placed by their parent, so they are left alone.
        If child.IsMdiChild Then
            Return
        End If

        ' Only forms with a fixed border are positioned; sizable forms keep their own
        ' StartPosition.
        If child.FormBorderStyle <> FormBorderStyle.Fixed3D _
            AndAlso child.FormBorderStyle <> FormBorderStyle.FixedDialog _
            AndAlso child.FormBorderStyle <> FormBorderStyle.FixedSingle Then
            Return
        End If


        ' The child is centred only if it is smaller than the parent in both width and height. For
        ' a parent of 800x600 and a child of 800x400 the width test fails, so the child is placed
        ' manually at parent.Left + 5 and parent.Top + 16.
        If child.Width < parent.Width AndAlso child.Height < parent.Height Then
            child.StartPosition = FormStartPosition.CenterParent
        Else
            Dim tempStartFormSize As System.Drawing.Size = child.Size
            child.StartPosition = FormStartPosition.Manual
            child.Location = New System.Drawing.Point(parent.Left + 5, parent.Top + 16)
        End If
    End Sub
    ''' <summary>
    ''' set listview can let user edit
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="enabled"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetListViewToDisable(ByVal target As ListView, ByVal enabled As Boolean)
        ' Only BackColor changes: the Window colour when enabled is True and the Control colour
        ' otherwise. The Enabled state is never touched.
        If enabled Then
            target.BackColor = System.Drawing.SystemColors.Window
        Else
            target.BackColor = System.Drawing.SystemColors.Control
        End If

    End Sub
    Private Shared Sub HelpLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Dim ctl As Control = CType(sender, Control)
        Dim findForm As Form = Nothing
        Dim formHelp As HelpProvider
        Dim prop As System.Reflection.PropertyInfo

        ' Form is tested before Control because a Form is also a Control. The climb checks at most
        ' three parent levels, so a LinkLabel in a Panel inside a GroupBox on a form is found at
        ' the third check. Anything deeper leaves findForm as Nothing, and the click then does
        ' nothing. A control with no parent fails both TypeOf tests.
        If TypeOf (ctl.Parent) Is Form Then
            'form
            findForm = CType(ctl.Parent, Form)
        ElseIf TypeOf (ctl.Parent) Is Control Then

            ctl = ctl.Parent
            If TypeOf (ctl.Parent) Is Form Then
                'form
                findForm = CType(ctl.Parent, Form)
            ElseIf TypeOf (ctl.Parent) Is Control Then
                ctl = ctl.Parent
                If TypeOf (ctl.Parent) Is Form Then
                    'form
                    findForm = CType(ctl.Parent, Form)
                ElseIf TypeOf (ctl.Parent) Is Control Then
                    ctl = ctl.Parent
                End If
            End If
        End If



        If findForm Is Nothing Then
            Exit Sub
        End If

        'Helpの設定
        prop = findForm.GetType.GetProperty("HelpProvider1")
        If prop Is Nothing Then
            Exit Sub
        End If
        formHelp = prop.GetValue(findForm, Nothing)
        If Not formHelp Is Nothing Then
            ' The help file path is assigned again before every show.
            formHelp.HelpNamespace = CConst.HELP_FOLDER
            DoShowHelp(findForm, formHelp)
        End If

    End Sub

    ''' <summary>Show Help </summary>
    ''' <param name="objFrm"></param>
    ''' <param name="objHelpProvider"></param>
    Public Shared Sub DoShowHelp(ByVal objFrm As Windows.Forms.Form, ByVal objHelpProvider As Windows.Forms.HelpProvider)
        Try
            Dim sKey As String
            sKey = objHelpProvider.GetHelpKeyword(objFrm)
            objHelpProvider.SetHelpNavigator(objFrm, Windows.Forms.HelpNavigator.Topic)
            ' Help opens only when the form has a keyword. In VB a Nothing string equals "", so a
            ' missing keyword also skips help. The navigator is set to Topic first, so the keyword
            ' is treated as a topic, and any failure while opening help is swallowed.
            If sKey <> "" Then
                Windows.Forms.Help.ShowHelp(objFrm, objHelpProvider.HelpNamespace(), objHelpProvider.GetHelpNavigator(objFrm), objHelpProvider.GetHelpKeyword(objFrm))
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region '//Form Style 1

#Region "Add ':' Mark When para dont have"
    ''' <summary>Add Necessary Mark when necessary</summary>
    Public Shared Sub AddNECESSARY_MARK(ByVal targetLabel As System.Windows.Forms.Label)
        Dim _Text As String = targetLabel.Text
        ' Missing or empty text is left unchanged.
        If _Text Is Nothing Then
            Exit Sub
        End If
        If "".Equals(_Text) Then
            Exit Sub
        End If
        ' Only a * after the first character counts as an existing mark, so *Name becomes *Name*.
        If _Text.IndexOf(NECESSARY_MARK) > 0 Then
            Exit Sub
        End If

        ' A trailing colon stays last: "User ID:" becomes "User ID*:", while "User ID" becomes
        ' "User ID*".
        If _Text.EndsWith(FIELD_END_MARK) Then
            _Text = _Text.Substring(0, _Text.Length - 1)
            _Text = _Text & NECESSARY_MARK
            _Text = _Text & FIELD_END_MARK
        Else
            _Text = _Text & NECESSARY_MARK
        End If
        targetLabel.Text = _Text
    End Sub

    Public Shared Sub AddColonMark(ByVal targetControls() As Control)
        If targetControls Is Nothing Then
            Exit Sub
        End If
        Dim loopI As Integer
        Dim _Text As String

        For loopI = 0 To targetControls.Length - 1
            ' Entries that are not labels, including Nothing entries, are skipped. Only the labels
            ' given are changed, not their children.
            If TypeOf (targetControls(loopI)) Is Label Then
                _Text = targetControls(loopI).Text
                If _Text.EndsWith(FIELD_END_MARK) = False Then
                    targetControls(loopI).Text = _Text & FIELD_END_MARK
                End If
            End If
        Next
    End Sub
    ' The exclude can input "" or a control array.
    Public Shared Sub AddColonMark(ByVal _controls As Control.ControlCollection, ByVal excludeControls() As Control)

        If _controls Is Nothing Then
            Exit Sub
        End If

        Dim excludeList As ArrayList = New ArrayList()
        Dim _Text As String
        Dim _Control As Control
        Dim idx As Integer

        ' Exclusion is by Name, so a control anywhere in the tree whose name is excluded is
        ' skipped. A Nothing array excludes nothing.
        If excludeControls IsNot Nothing Then
            For idx = 0 To excludeControls.Length - 1
                excludeList.Add(excludeControls(idx).Name)
            Next
        End If

        For Each _Control In _controls

            If excludeList.Contains(_Control.Name) = False Then
                ' LinkLabel derives from Label, so it is skipped explicitly. Labels whose names
                ' end in _NO in any case, such as lblId_no, also get no colon.
                If TypeOf (_Control) Is Label AndAlso (TypeOf (_Control) Is LinkLabel) = False AndAlso _Control.Name.ToUpper.EndsWith("_NO") = False Then
                    _Text = _Control.Text
                    If _Text.EndsWith(FIELD_END_MARK) = False Then
                        _Control.Text = _Text & FIELD_END_MARK
                    End If
                End If
            End If

            ' Children are always visited, even those of excluded or non-label controls, so
            ' exclusion does not extend to a control's contents.
            AddColonMark(_Control.Controls, excludeControls)

        Next


    End Sub

#End Region

End Class
End Namespace
