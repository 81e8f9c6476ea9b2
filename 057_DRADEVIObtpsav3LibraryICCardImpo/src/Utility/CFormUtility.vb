' Shared helpers give Windows Forms screens a common behavior: fixed window buttons, select-all on
' focus for text and numeric boxes, help wired through a form's public HelpProvider1 property,
' label marks and child form placement. Every SetCommonFormStyle overload runs setFormStyle1 and
' then the recursive setTextBoxStyle walk before handing the form to a different
' CResourceUtility.SetResource overload. Help takes two routes. setFormStyle1 sets the help file
' and topic navigator when a form is styled, and LinkLabels found in the walk call
' HelpLinkClicked, which finds the owning form and calls DoShowHelp. Reflection and help errors
' are swallowed rather than raised.
Imports System.IO
Imports System.Reflection
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections

Imports DRADEVIO.bt.psa.v3.Library.ICCardImportLib.Utility

Namespace Utility
    ''' <summary>
    ''' フォームユーティリティ
    ''' </summary>
    ''' <remarks>
    ''' 主にフォーム上の編集を行う。
    ''' </remarks>
    Public Class CFormUtility
        '****************************************************
        '* 定数
        '****************************************************
        Private Const NECESSARY_MARK As String = "*"
        Private Const FIELD_END_MARK As String = ":"
        Private Const HELP_NAMESPACE As String = "AdminToolHelp.chm"

        '****************************************************
        '* コンストラクタ
        '****************************************************
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        Shared Sub New()
            Dim _HelpFile As String = ""
            Dim asm As Assembly = Assembly.GetExecutingAssembly
            Dim currentPath As String = Application.StartupPath
            _HelpFile += Path.DirectorySeparatorChar + HELP_NAMESPACE
        End Sub

        ''' <summary>
        ''' 共通フォームスタイル設定関数
        ''' </summary>
        ''' <param name="frm">フォーム</param>
        ''' <remarks>
        ''' 共通フォームスタイル設定関数
        ''' </remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As Form, ByVal objToolTip As ToolTip)
            ' Styling happens before resources are applied. Text box and numeric handlers are
            ' added on every call, so styling the same form twice attaches them twice.
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            'リソース適用
            CResourceUtility.SetResource(frm, objToolTip, CType(Nothing, MainMenu))
        End Sub
        ''' <summary>
        ''' 共通フォームスタイル設定関数
        ''' </summary>
        ''' <param name="frm">フォーム</param>
        ''' <remarks>
        ''' 共通フォームスタイル設定関数
        ''' </remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As Form, ByVal objToolTip As ToolTip, ByVal notToolTipControls As Control())
            ' Same steps as the first overload, except that notToolTipControls goes to
            ' CResourceUtility.SetResource in place of the menu argument.
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            'リソース適用
            CResourceUtility.SetResource(frm, objToolTip, notToolTipControls)
        End Sub

        ''' <summary>
        ''' 共通フォームスタイル設定関数
        ''' </summary>
        ''' <param name="frm">フォーム</param>
        ''' <remarks>
        ''' 共通フォームスタイル設定関数
        ''' </remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As Form, ByVal targetName As String, ByVal objToolTip As ToolTip)
            ' targetName is passed through to CResourceUtility.SetResource; Nothing cast to
            ' MainMenu selects the overload that takes a menu parameter.
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            'リソース適用
            CResourceUtility.SetResource(frm, targetName, objToolTip, CType(Nothing, MainMenu))
        End Sub

        ''' <summary>
        ''' 共通フォームスタイル設定関数
        ''' </summary>
        ''' <param name="frm">フォーム</param>
        ''' <remarks>
        ''' 共通フォームスタイル設定関数
        ''' </remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As Form, ByVal targetControl As Control, ByVal objToolTip As ToolTip)
            ' targetControl is passed on to CResourceUtility.SetResource with a Nothing menu,
            ' after the same style steps.
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            CResourceUtility.SetResource(frm, targetControl, objToolTip, CType(Nothing, MainMenu))
        End Sub

        ''' <summary>
        ''' 子画面制御のリソース適用
        ''' </summary>
        ''' <param name="targetPanel">対象パネル</param>
        ''' <param name="rootNameSpace">ルート名前空間</param>
        ''' <param name="_toolTip">ツールチップ</param>
        ''' <remarks></remarks>
        Public Shared Sub SetChildPanelControlResource(ByVal targetPanel As Control, ByVal rootNameSpace As String, ByVal _toolTip As ToolTip)
            ' Only the panel's child controls get resources; no form styling or focus handlers are
            ' applied.
            CResourceUtility.SetResource(rootNameSpace, targetPanel.Controls, _toolTip)
        End Sub

        ''' <summary>
        ''' 共通フォームスタイル設定関数
        ''' </summary>
        ''' <param name="frm">フォーム</param>
        ''' <remarks>
        ''' 共通フォームスタイル設定関数
        ''' </remarks>
        Private Shared Sub setFormStyle1(ByVal frm As Form)
            ' MDI children keep their window buttons; other forms lose maximize and minimize but
            ' keep the control box.
            If Not frm.IsMdiChild Then
                frm.MaximizeBox = False
                frm.MinimizeBox = False
                frm.ControlBox = True
            End If
            Try
                'HelpProvider1
                Dim pi As PropertyInfo = frm.GetType.GetProperty("HelpProvider1")
                If Not pi Is Nothing Then
                    Dim hp As HelpProvider = CType(pi.GetValue(frm, Nothing), HelpProvider)
                    ' If the property returns Nothing, this access throws, and the empty catch
                    ' ends the method silently.
                    hp.HelpNamespace = CConst.HELP_FOLDER + "\AdminToolHelp.chm"
                    hp.SetHelpNavigator(frm, System.Windows.Forms.HelpNavigator.Topic)
                End If

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' テキストボックススタイル設定関数
        ''' </summary>
        ''' <param name="ctrls">テキストボックスコントロールコレクション</param>
        ''' <remarks>
        ''' テキストボックスのGotFocusイベントで、全選択するよう処理を設定します
        ''' </remarks>
        Private Shared Sub setTextBoxStyle(ByVal ctrls As Control.ControlCollection)
            ' Each control is hooked and then its own children are walked, so controls inside
            ' panels and group boxes at any depth are covered.
            If (ctrls Is Nothing) Then
                Exit Sub
            End If

            Dim ctl As Control
            For Each ctl In ctrls
                setTextBoxStyle(ctl)
                setTextBoxStyle(ctl.Controls)

                ' LinkLabels at any nesting level get the help click handler.
                If (TypeOf ctl Is LinkLabel) Then
                    setHelpLinkLabelEvent(CType(ctl, LinkLabel))
                End If
            Next
        End Sub

        ''' <summary>
        ''' テキストボックスにイベントをセット
        ''' </summary>
        ''' <param name="_Control">対象コントロール</param>
        ''' <remarks></remarks>
        Private Shared Sub setTextBoxStyle(ByVal _Control As Control)
            If (_Control Is Nothing) Then
                Exit Sub
            End If

            ' Other control types are left unchanged; each call adds a further handler.
            If (TypeOf _Control Is TextBox) Then
                AddHandler CType(_Control, TextBox).GotFocus, AddressOf txtbox_GotFocus
            ElseIf (TypeOf _Control Is NumericUpDown) Then
                AddHandler CType(_Control, NumericUpDown).GotFocus, AddressOf numeric_GotFocus
            End If
        End Sub

        ''' <summary>
        ''' ヘルプリンク処理イベントセット関数
        ''' </summary>
        ''' <param name="o">ヘルプリンク対象ラベルオブジェクト</param>
        ''' <remarks></remarks>
        Private Shared Sub setHelpLinkLabelEvent(ByVal o As LinkLabel)
            ' Removing before adding keeps exactly one HelpLinkClicked handler per label, even
            ' when a form is styled again; RemoveHandler does nothing when no handler is attached.
            RemoveHandler o.LinkClicked, AddressOf HelpLinkClicked
            AddHandler o.LinkClicked, AddressOf HelpLinkClicked
        End Sub

        ''' <summary>
        ''' テキストボックスフォーカス設定関数
        ''' </summary>
        ''' <param name="sender">コントロール</param>
        ''' <param name="e">イベントログ</param>
        ''' <remarks>
        ''' テキストボックスにフォーカスが行った際に
        ''' 全選択をする
        ''' </remarks>
        Private Shared Sub txtbox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
            CType(sender, TextBox).SelectAll()
        End Sub

        ''' <summary>
        ''' ヌルレックスボックスフォーカス設定関数
        ''' </summary>
        ''' <param name="sender">コントロール</param>
        ''' <param name="e">イベントログ</param>
        ''' <remarks>
        ''' ヌルレックスボックスにフォーカスが行った際に
        ''' 全選択をする
        ''' </remarks>
        Private Shared Sub numeric_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
            ' NumericUpDown has no SelectAll, so the whole text is selected from position 0 to its
            ' length.
            CType(sender, NumericUpDown).Select(0, CType(sender, NumericUpDown).Text.Length)
        End Sub

        ''' <summary>
        ''' 共通フォームポジション設定関数
        ''' </summary>
        ''' <param name="parent">親フォーム</param>
        ''' <param name="child">子フォーム</param>
        ''' <remarks>
        ''' 共通フォームポジション設定関数
        ''' </remarks>
        Public Shared Sub SetChildFormPosition(ByVal parent As Form, ByVal child As Form)
            ' MDI children and resizable forms keep their own start position; only forms with
            ' Fixed3D, FixedDialog or FixedSingle borders are placed.
            If (child.IsMdiChild) Then
                Exit Sub
            End If
            If child.FormBorderStyle <> System.Windows.Forms.FormBorderStyle.Fixed3D _
              AndAlso child.FormBorderStyle <> System.Windows.Forms.FormBorderStyle.FixedDialog _
              AndAlso child.FormBorderStyle <> System.Windows.Forms.FormBorderStyle.FixedSingle Then
                Exit Sub
            End If
            ' Both sizes must be strictly smaller than the parent's. For example, with a parent of
            ' 800x600 and a child of 900x400 the width test fails, so the child opens 5 pixels
            ' right of and 16 pixels below the parent's top-left corner.
            If (child.Width < parent.Width) _
                AndAlso (child.Height < parent.Height) Then
                child.StartPosition = FormStartPosition.CenterParent
            Else
                Dim cs As Size = child.Size
                child.StartPosition = FormStartPosition.Manual
                child.Location = New Point(parent.Left + 5, parent.Top + 16)
            End If
        End Sub

        ''' <summary>
        ''' リストビュー有効無効設定
        ''' </summary>
        ''' <param name="target">設定対象のリストビュー</param>
        ''' <param name="enabled">有効ならTrue</param>
        ''' <remarks></remarks>
        Public Shared Sub SetListViewToDisable(ByVal target As ListView, ByVal enabled As Boolean)
            ' Only the background color changes; the ListView's Enabled property is left as it is.
            If enabled Then
                target.BackColor = System.Drawing.SystemColors.Window
            Else
                target.BackColor = System.Drawing.SystemColors.Control
            End If
        End Sub

        ''' <summary>
        ''' ヘルプリンククリック関数
        ''' </summary>
        ''' <param name="sender">コントロールオブジェクト</param>
        ''' <param name="e">設定するヘルプリンク値</param>
        ''' <remarks>
        ''' ヘルプリンクのクリックが行った場合、キーワードのリンクが行う
        ''' </remarks>
        Private Shared Sub HelpLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
            Dim obj As Control = CType(sender, Control)
            Dim parentfrm As Form = Nothing
            ' Up to three parent levels are checked for a Form. A label in a GroupBox in a Panel
            ' on the form is found on the third check; anything nested deeper leaves parentfrm
            ' Nothing, and no help is shown.
            If TypeOf (obj.Parent) Is Form Then
                parentfrm = CType(obj.Parent, Form)
            ElseIf TypeOf (obj.Parent) Is Control Then
                obj = obj.Parent
                If TypeOf (obj.Parent) Is Form Then
                    parentfrm = CType(obj.Parent, Form)
                ElseIf TypeOf (obj.Parent) Is Control Then
                    obj = obj.Parent
                    If TypeOf (obj.Parent) Is Form Then
                        parentfrm = CType(obj.Parent, Form)
                    ElseIf TypeOf (obj.Parent) Is Control Then
                        obj = obj.Parent
                    End If
                End If
            End If

            If (parentfrm Is Nothing) Then
                Exit Sub
            End If

            ' The form must expose a public HelpProvider1 property, or the click is ignored.
            Dim pi As PropertyInfo = parentfrm.GetType.GetProperty("HelpProvider1")
            If pi Is Nothing Then
                Exit Sub
            End If
            Dim hp As HelpProvider = CType(pi.GetValue(parentfrm, Nothing), HelpProvider)
            If Not hp Is Nothing Then
                ' The namespace is set to CConst.HELP_FOLDER as it stands, and DoShowHelp passes
                ' it straight to Help.ShowHelp.
                hp.HelpNamespace = CConst.HELP_FOLDER
                DoShowHelp(parentfrm, hp)
            End If
        End Sub

        ''' <summary>
        ''' フォームカスタムヘルプ表示のためのヘルプ準備関数
        ''' </summary>
        ''' <param name="objFrm">フォームオブジェクト</param>
        ''' <remarks>
        ''' フォームカスタムヘルプ表示のためのヘルプ準備
        ''' フォーム上のコントロールのすべてのヘルプキーワードを取得し、
        ''' ヘルプを表示する際のキーワードとして使用する。
        ''' </remarks>
        Public Shared Sub DoShowHelp(ByVal objFrm As Form, ByVal objHelpProvider As HelpProvider)
            Try
                ' Only the keyword set on the provider for the form itself is read.
                Dim strKeyWord As String = objHelpProvider.GetHelpKeyword(objFrm)
                objHelpProvider.SetHelpNavigator(objFrm, System.Windows.Forms.HelpNavigator.Topic)
                ' In Visual Basic a Nothing keyword compares equal to an empty string, so both
                ' cases skip showing help; any exception from the help call is swallowed.
                If (strKeyWord <> "") Then
                    'Searchしないように、topicモードでKeyWord指定
                    System.Windows.Forms.Help.ShowHelp(objFrm, objHelpProvider.HelpNamespace, objHelpProvider.GetHelpNavigator(objFrm), CObj(objHelpProvider.GetHelpKeyword(objFrm)))
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' 入力必須項目に"*"の追加
        ''' </summary>
        ''' <param name="targetLabel">必須項目のラベル</param>
        ''' <remarks></remarks>
        Public Shared Sub AddNECESSARY_MARK(ByVal targetLabel As Label)
            Dim text As String = targetLabel.Text

            ' Empty or Nothing text is left unchanged.
            If text Is Nothing OrElse "".Equals(text) Then
                Exit Sub
            End If
            ' A '*' anywhere after the first character counts as already marked, so Name*: is left
            ' unchanged.
            If text.IndexOf(NECESSARY_MARK) > 0 Then
                '既に必須項目になってる場合
                Exit Sub
            End If

            ' The mark goes before a trailing colon, so Name: becomes Name*: while Name becomes
            ' Name*.
            If text.EndsWith(FIELD_END_MARK) Then
                text = text.Substring(0, text.Length - 1)
                text += NECESSARY_MARK
                text += FIELD_END_MARK
            Else
                text += NECESSARY_MARK
            End If

            targetLabel.Text = text
        End Sub

        ''' <summary>
        ''' コロンを追加します
        ''' </summary>
        ''' <param name="targetControls">コロンをつけるコントロール（ラベル）</param>
        ''' <remarks></remarks>
        Public Shared Sub AddColonMark(ByVal targetControls As Control())
            If targetControls Is Nothing Then
                Exit Sub
            End If

            For i As Integer = 0 To targetControls.Length - 1
                ' Entries that are not labels are skipped, and a Nothing entry fails the TypeOf
                ' test. LinkLabel derives from Label, so it gets a colon here, unlike in the
                ' collection overload.
                If TypeOf targetControls(i) Is Label Then
                    Dim text As String = targetControls(i).Text
                    If Not text.EndsWith(FIELD_END_MARK) Then
                        targetControls(i).Text = text + FIELD_END_MARK
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' コロンを追加します
        ''' </summary>
        ''' <param name="_controls">コントロールコレクション</param>
        ''' <param name="excludeControls">コロンを追加しないコントロール</param>
        ''' <remarks></remarks>
        Public Shared Sub AddColonMark(ByVal _controls As Control.ControlCollection, ByVal excludeControls As Control())
            If (_controls Is Nothing) Then
                Exit Sub
            End If

            Dim text As String
            Dim i As Integer
            Dim con As Control
            ' Controls are excluded by Name, so any control sharing a name with an excluded one is
            ' skipped too; excluded controls still have their children walked.
            Dim excludeControlNames As ArrayList = New ArrayList
            If Not excludeControls Is Nothing Then
                For i = 0 To excludeControls.Length - 1
                    excludeControlNames.Add(excludeControls(i).Name)
                Next
            End If
            For Each con In _controls
                If Not excludeControlNames.Contains(con.Name) Then
                    ' LinkLabels never get a colon here, and neither do labels whose name ends in
                    ' _NO in any letter case, such as lblCount_no.
                    If TypeOf con Is Label AndAlso Not (TypeOf (con) Is LinkLabel) AndAlso Not (con.Name.ToUpper.EndsWith("_NO")) Then
                        text = con.Text
                        If Not (text.EndsWith(FIELD_END_MARK)) Then
                            con.Text = text + FIELD_END_MARK
                        End If
                    End If
                End If

                ' The recursion visits every control's children, whether or not the control itself
                ' was changed.
                AddColonMark(con.Controls, excludeControls)
            Next
        End Sub
    End Class
End Namespace
