' Gives forms a shared setup: non-MDI-child forms lose their maximize and minimize boxes, and a
' public HelpProvider1 property (found by reflection) is pointed at the help file. Every TextBox
' and NumericUpDown at any depth selects its whole text on focus, and LinkLabels open help for
' their form. Captions, control texts and tooltips are then handed to ResourceUtility, so the
' SetCommonFormStyle overloads differ only in the SetResource overload they call. The helpers for
' dialog placement, ListView background, required-field marks and trailing colons stand alone and
' need no call order.
Option Strict On
Option Explicit On
Imports System.Resources
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib
Imports System.Reflection
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.GUI

Namespace RTUAFileLib.Utility

    Public Class FormUtility

        ''' <summary>
        ''' NECESSARY_MARK is used only by AddNECESSARY_MARK; FIELD_END_MARK is shared by
        ''' AddNECESSARY_MARK and both AddColonMark overloads.
        ''' </summary>
        Private Const NECESSARY_MARK As String = "*"
        Private Const FIELD_END_MARK As String = ":"

        Private Const HELP_NAMESPACE As String = "AdminToolHelp.chm"

        Shared Sub New()
            Dim help_path As String = ""
            Dim asm As Assembly = Assembly.GetExecutingAssembly

            Dim chpDir As String = Application.StartupPath
            help_path = help_path + Path.DirectorySeparatorChar + FormUtility.HELP_NAMESPACE
        End Sub

#Region "Form共通プロパティ設定"
        ''' <summary>
        ''' Form共通プロパティ設定メソッド（デフォルト） ※Form.Name属性の_別名が対象
        ''' </summary>
        ''' <param name="frm">設定対象Form</param>
        ''' <remarks>
        ''' Form共通処理
        ''' （最大、最小ボタンを制御、表示テキストを設定、ToolTipを設定）
        ''' 
        ''' フォーカスが入った時に、対象の値を選択状態にする
        ''' </remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As System.Windows.Forms.Form, ByVal objToolTip As System.Windows.Forms.ToolTip)
            ' The order is form style first, then focus handlers over the whole control tree, then
            ' resource texts and tooltips. ResourceUtility rewrites Text, not handlers, so the two
            ' walks do not interfere.
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            ResourceUtility.SetResource(frm, objToolTip)
        End Sub
        ''' <summary>
        ''' Controls in notToolTipControls still receive resource text. They are only skipped for
        ''' tooltips, matched by Name at every nesting level.
        ''' </summary>
        Public Shared Sub SetCommonFormStyle(ByVal frm As System.Windows.Forms.Form, ByVal objToolTip As System.Windows.Forms.ToolTip, ByVal notToolTipControls() As Control)
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            ResourceUtility.SetResource(frm, objToolTip, notToolTipControls)
        End Sub

        ''' <summary>
        ''' Form共通プロパティ設定メソッド ※Form.Name属性の_別名を指定
        ''' </summary>
        ''' <param name="frm">設定対象Form</param>
        ''' <param name="targetName">設定対象Form名</param>
        ''' <remarks>
        ''' Form共通処理
        ''' （最大、最小ボタンを制御、表示テキストを設定、ToolTipを設定）
        ''' 
        ''' フォーカスが入った時に、対象の値を選択状態にする
        ''' </remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As System.Windows.Forms.Form, ByVal targetName As String, ByVal objToolTip As System.Windows.Forms.ToolTip)
            ' targetName is appended to the form's type full name, so one form class can read a
            ' different set of resource keys, e.g. "Ns.Form1" plus "Edit" gives keys under
            ' "Ns.Form1.Edit".
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            ResourceUtility.SetResource(frm, targetName, objToolTip)
        End Sub

        ''' <summary>
        ''' Form共通プロパティ設定メソッド（デフォルト） ※Form.Name属性の_別名が対象
        ''' </summary>
        ''' <param name="frm">設定対象Form</param>
        ''' <param name="targetControl">設定対象Form内コントロール</param>
        ''' <remarks>
        ''' Form共通処理
        ''' （最大、最小ボタンを制御、表示テキストを設定、ToolTipを設定）
        ''' 
        ''' フォーカスが入った時に、対象の値を選択状態にする
        ''' </remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As System.Windows.Forms.Form, ByVal targetControl As System.Windows.Forms.Control, ByVal objToolTip As System.Windows.Forms.ToolTip)
            ' The resource keys and the form caption are taken from targetControl's type full
            ' name, but the controls walked are still the form's own.
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            ResourceUtility.SetResource(frm, targetControl, objToolTip)
        End Sub
#End Region

#Region "Child(Panel)内共通プロパティ設定"
        ''' <summary>
        ''' Child(Panel)内共通プロパティ設定メソッド
        ''' </summary>
        ''' <param name="targetPanel">Panel(DockStyle=Fill)</param>
        ''' <param name="rootNameSpace">RootNamespace</param>
        ''' <remarks></remarks>
        Public Shared Sub SetChildPanelControlResource(ByVal targetPanel As System.Windows.Forms.Control, ByVal rootNameSpace As String, ByVal _toolTip As System.Windows.Forms.ToolTip)
            ' Only the panel's children are localized, not the panel itself. Keys are
            ' rootNameSpace plus "." plus the child's Name, even for deeply nested children.
            ResourceUtility.SetResource(rootNameSpace, targetPanel.Controls, _toolTip)
        End Sub
#End Region


#Region "Form共通プロパティ設定(Form内部メソッド)"
        ''' <summary>
        ''' Form共通プロパティ設定メソッド(Form設定スタイル1) ※デフォルトプロパティ
        ''' </summary>
        ''' <param name="frm">設定対象Form</param>
        ''' <remarks></remarks>
        Private Shared Sub setFormStyle1(ByVal frm As System.Windows.Forms.Form)
            ' MDI children keep their own box settings; only top-level and dialog forms are
            ' changed.
            If frm.IsMdiChild = False Then '子画面でなければ
                '■最大化、最小化ボタンを無効に
                frm.MaximizeBox = False
                frm.MinimizeBox = False

                '■コントロールボックスクリックを無効
                frm.ControlBox = True
            End If

            ' Any failure here is swallowed so the rest of the styling still runs. Examples are a
            ' HelpProvider1 property of another type (InvalidCastException) or one that returns
            ' Nothing.
            Try
                ' ヘルプファイルの変更
                Dim pi As PropertyInfo = frm.GetType.GetProperty("HelpProvider1")
                Dim _provider As HelpProvider
                If pi IsNot Nothing Then
                    _provider = DirectCast(pi.GetValue(frm, Nothing), HelpProvider)
                    ' The help file is expected directly inside RTUAFileLibConst.HELP_FOLDER.
                    _provider.HelpNamespace = RTUAFileLibConst.HELP_FOLDER + "\AdminToolHelp.chm"
                    _provider.SetHelpNavigator(frm, HelpNavigator.Topic)
                End If
            Catch pEx As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Depth-first walk: each control gets its focus handler, then its own children are
        ''' visited, so boxes inside panels, group boxes and tab pages are reached. A Nothing
        ''' collection ends that branch.
        ''' </summary>
        Private Shared Sub setTextBoxStyle(ByVal ctrls As Control.ControlCollection)
            If ctrls Is Nothing Then Exit Sub
            For Each _control As Control In ctrls
                'フォーカスが入った時に、対象の値を選択状態にする
                setTextBoxStyle(_control)
                setTextBoxStyle(_control.Controls)
                ' LinkLabels are detected at every depth, so a help link inside a container works
                ' the same as one placed directly on the form.
                If TypeOf _control Is LinkLabel Then
                    setHelpLinkLabelEvent(DirectCast(_control, LinkLabel))
                End If
            Next
        End Sub

        ''' <summary>
        ''' txtbox_GotFocusイベントにハンドラーを紐付ける
        ''' フォーカスが入った時に、対象の値を選択状態
        ''' </summary>
        ''' <param name="_Control"></param>
        ''' <remarks></remarks>
        Private Shared Sub setTextBoxStyle(ByVal _Control As Control)
            If _Control Is Nothing Then Exit Sub
            ' AddHandler here has no matching RemoveHandler, so styling the same form twice
            ' attaches a second, equivalent handler that selects the same text.
            If TypeOf _Control Is TextBox Then
                'フォーカスが入った時に、対象の値を選択状態にする
                AddHandler DirectCast(_Control, TextBox).GotFocus, AddressOf txtbox_GotFocus
            ElseIf TypeOf _Control Is NumericUpDown Then
                'フォーカスが入った時に、対象の値を選択状態にする
                AddHandler DirectCast(_Control, NumericUpDown).GotFocus, AddressOf numeric_GotFocus
            End If
        End Sub

        Private Shared Sub setHelpLinkLabelEvent(ByVal o As LinkLabel)
            ' Removing first keeps exactly one LinkClicked hook per label even if the form is
            ' styled again; removing a handler that was never attached has no effect.
            RemoveHandler o.LinkClicked, AddressOf HelpLinkClicked
            AddHandler o.LinkClicked, AddressOf HelpLinkClicked
        End Sub

        ''' <summary>
        ''' txtbox_GotFocusイベントハンドラー
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Shared Sub txtbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
            'フォーカスが入った時に、対象の値を選択状態にする
            DirectCast(sender, TextBox).SelectAll()
        End Sub

        ''' <summary>
        ''' The whole displayed text is selected by range, e.g. Text "120" gives Select(0, 3).
        ''' </summary>
        Private Shared Sub numeric_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
            'フォーカスが入った時に、対象の値を選択状態にする
            DirectCast(sender, NumericUpDown).Select(0, DirectCast(sender, NumericUpDown).Text.Length)
        End Sub

#End Region

        ''' <summary>
        ''' 子Formの位置を設定する
        ''' </summary>
        ''' <param name="parent">親フォーム</param>
        ''' <param name="child">子フォーム</param>
        Public Shared Sub SetChildFormPosition(ByVal parent As Form, ByVal child As Form)

            '子フォーム（MDI）の場合は、そのまま
            If child.IsMdiChild Then
                ' MDI children keep their current position settings.
                Return
            End If

            '子フォームの境界線指定が　Fixed3D,FixedDialog,FixedSingle であれば
            '位置制御行う
            If child.FormBorderStyle <> FormBorderStyle.Fixed3D And _
                child.FormBorderStyle <> FormBorderStyle.FixedDialog And _
                child.FormBorderStyle <> FormBorderStyle.FixedSingle Then
                ' Only the three fixed border styles reach the placement logic; sizable, None and
                ' tool-window forms are left as they are.
                Exit Sub
            End If

            '基準(親)ウィンドウより、ダイアログサイズが内側の場合 （幅、高さともに）
            '中央に配置する
            If child.Width < parent.Width AndAlso child.Height < parent.Height Then
                ' The child must be smaller than the parent in both width and height. For example,
                ' parent 800x600 and child 800x400 fails on width and goes to manual placement.
                ' StartPosition only takes effect when the form is first shown, so call this
                ' before Show or ShowDialog.
                child.StartPosition = FormStartPosition.CenterParent
            Else
                'それ以外場合
                '画面上部に表示する
                Dim sz As Size = child.Size
                child.StartPosition = FormStartPosition.Manual
                ' Manual placement puts the child slightly inside the parent's top-left corner,
                ' e.g. parent at (100, 50) puts the child at (105, 66).
                child.Location = New Point(parent.Left + 5, parent.Top + 16)
            End If
        End Sub

        ''' <summary>
        ''' Only the background colour changes, not the Enabled property: Window colour looks
        ''' editable, Control colour looks inactive.
        ''' </summary>
        Public Shared Sub SetListViewToDisable(ByVal target As System.Windows.Forms.ListView, ByVal enabled As Boolean)
            If enabled Then
                target.BackColor = System.Drawing.SystemColors.Window
            Else
                target.BackColor = System.Drawing.SystemColors.Control
            End If
        End Sub

        Private Shared Sub HelpLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
            Dim lbl As Control = DirectCast(sender, Control)

            '親がフォームになるまで検索
            Dim parentFrm As Form = Nothing
            ' Climbs at most three Parent levels looking for a Form. A label inside Panel inside
            ' GroupBox on a form is found on the third check; anything deeper, or a label with no
            ' parent, leaves parentFrm as Nothing.
            If TypeOf lbl.Parent Is Form Then
                parentFrm = DirectCast(lbl.Parent, Form)
            ElseIf TypeOf lbl.Parent Is Control Then
                lbl = lbl.Parent
                If TypeOf lbl.Parent Is Form Then
                    parentFrm = DirectCast(lbl.Parent, Form)
                ElseIf TypeOf lbl.Parent Is Control Then
                    lbl = lbl.Parent
                    If TypeOf lbl.Parent Is Form Then
                        parentFrm = DirectCast(lbl.Parent, Form)
                    ElseIf TypeOf lbl.Parent Is Control Then
                        lbl = lbl.Parent
                    End If
                End If
            End If
            If parentFrm Is Nothing Then
                Exit Sub
            End If

            '_helpProviderを取得する
            Dim pi As PropertyInfo = parentFrm.GetType.GetProperty("HelpProvider1")
            ' Forms without a public HelpProvider1 property get no help from their links.
            If pi Is Nothing Then
                Exit Sub
            End If
            Dim _provider As HelpProvider = DirectCast(pi.GetValue(parentFrm, Nothing), HelpProvider)
            If _provider IsNot Nothing Then
                _provider.HelpNamespace = RTUAFileLibConst.HELP_FOLDER
                ' Help is shown for the containing form's keyword, not for the clicked label.
                DoShowHelp(parentFrm, _provider)
            End If
        End Sub

        ''' <summary>
        ''' Called from link clicks and usable directly by forms. The navigator is forced to Topic
        ''' before being read back for ShowHelp.
        ''' </summary>
        Public Shared Sub DoShowHelp(ByVal objFrm As Form, ByVal objHelpProvider As HelpProvider)
            Try
                Dim _helpKeyword As String = objHelpProvider.GetHelpKeyword(objFrm)
                objHelpProvider.SetHelpNavigator(objFrm, HelpNavigator.Topic)

                ' VB string comparison treats Nothing as "", so a form without a help keyword
                ' shows nothing. Any exception from the help call is swallowed.
                If _helpKeyword <> "" Then
                    Help.ShowHelp(objFrm, objHelpProvider.HelpNamespace, objHelpProvider.GetHelpNavigator(objFrm), objHelpProvider.GetHelpKeyword(objFrm))
                End If
            Catch ex As Exception

            End Try
        End Sub

#Region "AddNECESSARY_MARK"
        ''' <summary>
        ''' 必須入力項目のLabelに必須入力項目記号付与
        ''' </summary>
        ''' <param name="targetLabel">対象Label</param>
        ''' <remarks></remarks>
        Public Shared Sub AddNECESSARY_MARK(ByVal targetLabel As Label)
            '■定数で定義した項目名末尾記号「:」が存在する場合
            '   →一旦「:」を除去し、必須入力項目記号「*」付与後に、「:」を付与しなおす
            '■項目名末尾記号「:」が存在しない場合
            '   →項目名末尾に必須入力項目記号「*」を付与する
            Dim _lblTxt As String = targetLabel.Text
            ' Labels with Nothing or empty text are left unchanged.
            If _lblTxt Is Nothing OrElse "".Equals(_lblTxt) Then Exit Sub
            ' The mark counts as present only from index 1 on: "Name*:" is left alone, but a text
            ' that starts with "*" would get a second mark.
            If _lblTxt.IndexOf(FormUtility.NECESSARY_MARK) > 0 Then
                '既に */：が追加されている場合は無視。
                Exit Sub
            End If

            ' Keeps the colon last, e.g. "Name:" becomes "Name*:" and "Name" becomes "Name*".
            If _lblTxt.EndsWith(FormUtility.FIELD_END_MARK) Then
                _lblTxt = _lblTxt.Substring(0, _lblTxt.Length - 1)
                _lblTxt = _lblTxt & NECESSARY_MARK
                _lblTxt = _lblTxt & FIELD_END_MARK
            Else
                _lblTxt = _lblTxt & NECESSARY_MARK
            End If
            targetLabel.Text = _lblTxt
        End Sub
#End Region

#Region "AddColonMark"
        ''' <summary>
        ''' Labelの末尾に「:」を追加
        ''' </summary>
        ''' <param name="targetControls">フォーム内Control配列</param>
        ''' <remarks></remarks>
        Public Shared Sub AddColonMark(ByVal targetControls() As Control)
            ' Only the array's own entries are handled, with no descent into children. Any
            ' Label-derived type counts, including LinkLabel, and "Name" becomes "Name:".
            If targetControls Is Nothing Then Exit Sub
            Dim _lblText As String
            Dim i As Integer

            For i = 0 To targetControls.Length - 1
                If TypeOf targetControls(i) Is Label Then
                    _lblText = targetControls(i).Text
                    If _lblText.EndsWith(FIELD_END_MARK) = False Then
                        targetControls(i).Text = _lblText & FIELD_END_MARK
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Recursive variant used on whole forms. It skips LinkLabels, excluded names and labels
        ''' whose Name ends in "_NO" in any letter case.
        ''' </summary>
        Public Shared Sub AddColonMark(ByVal _controls As Control.ControlCollection, ByVal excludeControls() As Control)
            If _controls Is Nothing Then Exit Sub
            ' Exclusions are matched by Name, so an excluded name also protects same-named
            ' controls in other containers. The list is rebuilt on each recursive call.
            Dim keyList As New ArrayList
            Dim _lblText As String
            '除外コントロールの指定が存在する場合、編集対象外とする
            If excludeControls IsNot Nothing Then
                For i As Integer = 0 To excludeControls.Length - 1
                    keyList.Add(excludeControls(i).Name)
                Next
            End If

            Dim _control As Control
            ' Recursion runs for every control, excluded ones included, so labels inside an
            ' excluded container still get a colon.
            For Each _control In _controls
                If keyList.Contains(_control.Name) = False AndAlso _
                    TypeOf _control Is Label AndAlso _
                    TypeOf _control Is LinkLabel = False AndAlso _
                    _control.Name.ToUpper.EndsWith("_NO") = False Then
                    _lblText = _control.Text
                    If _lblText.EndsWith(FIELD_END_MARK) = False Then
                        _control.Text = _lblText & FIELD_END_MARK
                    End If
                End If

                'サブコントロール探索
                AddColonMark(_control.Controls, excludeControls)
            Next
        End Sub
#End Region

    End Class

End Namespace
