' Applies shared look and behaviour to WinForms forms and their nested controls. The
' SetCommonFormStyle overloads start by disabling maximize and minimize on non-MDI forms and
' pointing a HelpProvider, found by reflection, at the help file under CConst.HELP_FOLDER. They
' then make every nested TextBox select its text on focus, route LinkLabel clicks to a help
' handler, and hand resource text loading to CResourceUtility. On a link click, the handler climbs
' from the label to its form and shows that form's help topic. Other helpers mark labels as
' required or colon-terminated, place child dialogs, replace fonts and fall back to English when
' no culture folder sits beside the executable.
Imports System.Reflection
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace Library
    ''' <summary>
    ''' Formの設定などをする処理のユーティリティクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFormUtility

        ''' <summary>
        ''' "*" flags a required field and ":" ends a field name; AddNECESSARY_MARK keeps the "*"
        ''' before any trailing ":".
        ''' </summary>
        Private Const NECESSARY_MARK As String = "*"
        Private Const FIELD_END_MARK As String = ":"
        Private Const HELP_NAMESPACE As String = "AdminToolHelp.chm"
        ''' <summary>
        ''' Captured once from Control.DefaultFont in the shared constructor; InitFont does nothing
        ''' while it is Nothing.
        ''' </summary>
        Private Shared defaultFont As Font

        Shared Sub New()
            Dim strTemp As String = ""
            Dim httpcAssembly As Assembly
            Dim appPath As String = ""
            httpcAssembly = Assembly.GetExecutingAssembly()
            appPath = System.Windows.Forms.Application.StartupPath
            strTemp &= Path.DirectorySeparatorChar & HELP_NAMESPACE
            defaultFont = System.Windows.Forms.Control.DefaultFont
        End Sub

#Region "SetResource"

        ''' <summary>
        ''' Formに対して色々共通の設定
        ''' </summary>
        ''' <param name="frm"></param>
        ''' <param name="objToolTip"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As Form, ByVal objToolTip As System.Windows.Forms.ToolTip)
            ' All overloads run the same two styling steps and differ only in which
            ' CResourceUtility.SetResource overload they call. Casting Nothing to MainMenu tells
            ' the compiler which overload to bind, since a bare Nothing could fit several.
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            CResourceUtility.SetResource(frm, objToolTip, CType(Nothing, MainMenu))
        End Sub

        ''' <summary>
        ''' Formに対して色々共通の設定
        ''' </summary>
        ''' <param name="frm"></param>
        ''' <param name="objToolTip"></param>
        ''' <param name="notToolTipControls"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As Form, ByVal objToolTip As System.Windows.Forms.ToolTip, ByVal notToolTipControls As System.Windows.Forms.Control())
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            CResourceUtility.SetResource(frm, objToolTip, notToolTipControls)
        End Sub

        ''' <summary>
        ''' Formに対して色々共通の設定
        ''' </summary>
        ''' <param name="frm"></param>
        ''' <param name="targetName"></param>
        ''' <param name="objToolTip"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As Form, ByVal targetName As String, ByVal objToolTip As System.Windows.Forms.ToolTip)
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            CResourceUtility.SetResource(frm, targetName, objToolTip, CType(Nothing, MainMenu))
        End Sub

        ''' <summary>
        ''' Formに対して色々共通の設定
        ''' </summary>
        ''' <param name="frm"></param>
        ''' <param name="targetControl"></param>
        ''' <param name="objToolTip"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetCommonFormStyle(ByVal frm As Form, ByVal targetControl As System.Windows.Forms.Control, ByVal objToolTip As System.Windows.Forms.ToolTip)
            setFormStyle1(frm)
            setTextBoxStyle(frm.Controls)
            CResourceUtility.SetResource(frm, targetControl, objToolTip, CType(Nothing, MainMenu))
        End Sub


        ''' <summary>
        ''' Only resources are applied here, to the panel's controls under the given root namespace.
        ''' None of the form styling or event wiring done by SetCommonFormStyle happens.
        ''' </summary>
        Public Shared Sub SetChildPanelControlResource(ByVal targetPanel As Control, ByVal rootNameSpace As String)
            CResourceUtility.SetResource(rootNameSpace, targetPanel.Controls, CType(Nothing, ToolTip))
        End Sub

#End Region

#Region "framework setting tools"

#Region "FormHelper"

        ''' <summary>
        ''' MDI children keep their window buttons. Any exception in the help step, including one
        ''' from a HelpProvider1 property that returns Nothing, is swallowed and leaves the form
        ''' without help setup.
        ''' </summary>
        Private Shared Sub setFormStyle1(ByVal frm As Form)
            If frm.IsMdiChild = False Then
                frm.MaximizeBox = False
                frm.MinimizeBox = False
                frm.ControlBox = True
            End If
            Try
                Dim propInfoHelpProvider1 As PropertyInfo

                ' The property is looked up by name, so only forms exposing a property called
                ' exactly HelpProvider1 get help wired.
                propInfoHelpProvider1 = frm.GetType.GetProperty("HelpProvider1")
                If propInfoHelpProvider1 IsNot Nothing Then
                    Dim targetHelpProvider As HelpProvider = CType(propInfoHelpProvider1.GetValue(frm, Nothing), HelpProvider)

                    targetHelpProvider.HelpNamespace = CConst.HELP_FOLDER & Path.DirectorySeparatorChar & HELP_NAMESPACE
                    targetHelpProvider.SetHelpNavigator(frm, HelpNavigator.Topic)
                End If
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Walks the whole control tree depth first. Each control gets the TextBox step, then its
        ''' children are visited, and finally a LinkLabel gets the help click handler.
        ''' </summary>
        Private Shared Sub setTextBoxStyle(ByVal ctrls As System.Windows.Forms.Control.ControlCollection)
            If ctrls Is Nothing Then
                Exit Sub
            End If
            For Each c As Control In ctrls
                setTextBoxStyle(c)
                setTextBoxStyle(c.Controls)


                If TypeOf c Is LinkLabel Then
                    setHelpLinkLabelEvent(CType(c, LinkLabel))
                End If
            Next c
        End Sub

        Private Shared Sub setTextBoxStyle(ByVal _Control As Control)

            If _Control Is Nothing Then
                Exit Sub
            End If

            If TypeOf _Control Is TextBox Then
                ' Attached to every TextBox, whatever its name, so each text box on a styled form
                ' selects all its text when it receives focus.
                AddHandler CType(_Control, TextBox).GotFocus, AddressOf txtPassword_GotFocus
            End If
        End Sub


        Private Shared Sub setHelpLinkLabelEvent(ByVal o As LinkLabel)
            Dim target As LinkLabel = o
            ' Removing before adding leaves exactly one subscription even when the same form is
            ' styled repeatedly; removing a handler that is not attached does nothing.
            RemoveHandler target.LinkClicked, AddressOf HelpLinkClicked
            AddHandler target.LinkClicked, AddressOf HelpLinkClicked
        End Sub

        Private Shared Sub txtPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim tmp As TextBox = CType(sender, TextBox)
            tmp.SelectAll()

        End Sub

#End Region

#Region "ChildFormの位置を制御してparentの中央に表示"
        ''' <summary>
        ''' Call this before showing the child, since StartPosition governs the first display. MDI
        ''' children and sizable or borderless forms are left alone. A child smaller than the parent
        ''' both ways is centred; otherwise it opens at an offset of 5 right and 16 down from the
        ''' parent's top-left. For example, a 900x400 child over an 800x600 parent at (100,50) opens
        ''' at (105,66).
        ''' </summary>
        Public Shared Sub SetChildFormPosition(ByVal parent As Form, ByVal child As Form)
            If child.IsMdiChild Then Exit Sub
            If child.FormBorderStyle <> FormBorderStyle.Fixed3D AndAlso _
                child.FormBorderStyle <> FormBorderStyle.FixedDialog AndAlso _
                child.FormBorderStyle <> FormBorderStyle.FixedSingle Then Exit Sub
            If child.Width < parent.Width AndAlso child.Height < parent.Height Then
                child.StartPosition = FormStartPosition.CenterParent
            Else
                Dim childSize As Size = child.Size
                child.StartPosition = FormStartPosition.Manual
                child.Location = New Point(parent.Left + 5, parent.Top + 16)
            End If
        End Sub
#End Region

#Region "LustViewの状態変更"
        ''' <summary>
        ''' Only the background colour changes; the ListView's Enabled property is not touched.
        ''' </summary>
        Public Shared Sub SetListViewToDisable(ByVal target As ListView, ByVal enabled As Boolean)
            If enabled Then
                target.BackColor = SystemColors.Window
            Else
                target.BackColor = SystemColors.Control
            End If
        End Sub
#End Region

#Region "設定画面内のhelpLink"

#Region " HelpNavigation Click"
        ''' <summary>
        ''' Climbs at most three parent levels to find the owning form. A LinkLabel in a GroupBox in
        ''' a Panel on a form is found, but deeper nesting leaves frm Nothing and the click does
        ''' nothing.
        ''' </summary>
        Private Shared Sub HelpLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
            Dim c As Control = CType(sender, Control)
            Dim targetHelpProvider As HelpProvider
            Dim propInfoHelpProvider1 As PropertyInfo
            Dim frm As Form = Nothing

            If TypeOf c.Parent Is Form Then
                frm = CType(c.Parent, Form)
            ElseIf TypeOf c.Parent Is Control Then
                c = c.Parent
                If TypeOf c.Parent Is Form Then
                    frm = CType(c.Parent, Form)
                ElseIf TypeOf c.Parent Is Control Then
                    c = c.Parent
                    If TypeOf c.Parent Is Form Then
                        frm = CType(c.Parent, Form)
                    ElseIf TypeOf c.Parent Is Control Then
                        c = c.Parent
                    End If
                End If
            End If

            If frm Is Nothing Then
                Exit Sub
            End If

            propInfoHelpProvider1 = frm.GetType.GetProperty("HelpProvider1")
            If propInfoHelpProvider1 Is Nothing Then
                Exit Sub
            End If

            targetHelpProvider = CType(propInfoHelpProvider1.GetValue(frm, Nothing), HelpProvider)
            If targetHelpProvider IsNot Nothing Then
                targetHelpProvider.HelpNamespace = CConst.HELP_FOLDER & Path.DirectorySeparatorChar & HELP_NAMESPACE
                DoShowHelp(frm, targetHelpProvider)
            End If
        End Sub

        ''' <summary>
        ''' The navigator is forced to Topic so the form's keyword is read as a topic name. VB
        ''' string comparison treats Nothing as equal to "", so a form with no keyword shows
        ''' nothing, and any exception from the help viewer is swallowed.
        ''' </summary>
        Public Shared Sub DoShowHelp(ByVal objFrm As System.Windows.Forms.Form, ByVal objHelpProvider As System.Windows.Forms.HelpProvider)
            Try
                Dim strKeyWord As String = objHelpProvider.GetHelpKeyword(objFrm)
                objHelpProvider.SetHelpNavigator(objFrm, HelpNavigator.Topic)
                If strKeyWord <> "" Then
                    Help.ShowHelp(objFrm, objHelpProvider.HelpNamespace, objHelpProvider.GetHelpNavigator(objFrm), objHelpProvider.GetHelpKeyword(objFrm))
                End If
            Catch ex As Exception
            End Try
        End Sub

#End Region

#End Region

#End Region

#Region "Label関連"

#Region "AddNECESSARY_MARK"
        ' フィールド名称に"*"をつける
        Public Shared Sub AddNECESSARY_MARK(ByVal targetLabel As Label)
            ' "Name" becomes "Name*" and "Name:" becomes "Name*:". Text with a "*" after its first
            ' character, such as "Name*:", is left as is, so repeated calls do not stack marks.
            Dim strTemp As String = targetLabel.Text
            If strTemp Is Nothing Then Exit Sub
            If "".Equals(strTemp) Then Exit Sub
            If strTemp.IndexOf(CFormUtility.NECESSARY_MARK) > 0 Then Exit Sub

            If strTemp.EndsWith(":") Then
                '既に":"が付いている場合は、取り除いて"*"をつけた後、":"を付ける
                strTemp = strTemp.Substring(0, strTemp.Length - 1)
                strTemp &= CFormUtility.NECESSARY_MARK
                strTemp &= CFormUtility.FIELD_END_MARK
            Else
                strTemp &= CFormUtility.NECESSARY_MARK
            End If
            targetLabel.Text = strTemp
        End Sub
#End Region

#Region "Label名末尾に"":""の追加"
        ' フィールド名称に":"をつける
        Public Shared Sub AddColonMark(ByVal targetControls() As Control)
            ' Handles only the given controls, without visiting children. Since LinkLabel derives
            ' from Label, it also gets a colon here, unlike in the overload below.
            Dim strTemp As String
            If targetControls Is Nothing Then Exit Sub
            For i As Integer = 0 To targetControls.Length - 1
                If TypeOf targetControls(i) Is Label Then
                    strTemp = targetControls(i).Text
                    If Not strTemp.EndsWith(CFormUtility.FIELD_END_MARK) Then
                        targetControls(i).Text = strTemp & CFormUtility.FIELD_END_MARK
                    End If
                End If
            Next i
        End Sub

        ' フィールド名称に":"をつける
        Public Shared Sub AddColonMark(ByVal _controls As System.Windows.Forms.Control.ControlCollection, Optional ByVal excludeControls() As System.Windows.Forms.Control = Nothing)
            ' Excluded controls are matched by Name, so any control sharing an excluded control's
            ' name is skipped as well. LinkLabels and labels whose name ends in "_NO" in any case,
            ' e.g. "lblCount_no", get no colon.
            If _controls Is Nothing Then Exit Sub
            Dim targetLabel As Label
            Dim strTemp As String
            Dim al As New ArrayList

            Dim i As Integer
            If Not excludeControls Is Nothing Then
                For i = 0 To excludeControls.Length - 1
                    al.Add(excludeControls(i).Name)
                Next i
            End If

            For Each c As Control In _controls
                If al.Contains(c.Name) Then
                    '無視する
                ElseIf TypeOf c Is Label _
                    AndAlso Not TypeOf c Is LinkLabel _
                    AndAlso (Not c.Name.ToUpper.EndsWith("_NO")) Then
                    targetLabel = CType(c, Label)

                    strTemp = targetLabel.Text
                    If Not strTemp.EndsWith(CFormUtility.FIELD_END_MARK) Then
                        targetLabel.Text = strTemp & CFormUtility.FIELD_END_MARK
                    End If
                End If
                ' The recursion sits outside the If, so children of excluded and non-label
                ' controls are still processed, and the exclusion list is rebuilt at each level.
                AddColonMark(c.Controls, excludeControls)
            Next
        End Sub

#End Region

#End Region

#Region "Resource系のセットアップ"

        ''' <summary>
        ''' Form の初期化
        ''' </summary>
        ''' <param name="target"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitFormStyle(ByVal target As Form)

            'HELP関連の設定変更
            initHelpLinkLabelArea(target.Controls)

            'Font設定
            InitFont(target.Controls)

            ' Looks for a folder named after the installed UI culture beside the executable, then
            ' after each parent culture: for ja-JP it tries ja-JP, then ja. If a folder exists,
            ' the UI culture is left as is. On reaching the invariant culture (empty name) it
            ' switches to "en" instead, and every parent chain ends there.
            Dim cultureInfo = My.Computer.Info.InstalledUICulture
            While True
                Dim langFolderPath As String = Path.Combine(Application.StartupPath, cultureInfo.Name)
                If Directory.Exists(langFolderPath) Then
                    Exit While
                Else
                    If cultureInfo.Parent.Name.Equals("") Then
                        My.Application.ChangeUICulture("en")
                        Exit While
                    End If
                    cultureInfo = cultureInfo.Parent
                End If
            End While
        End Sub

        ''' <summary>
        ''' 子コントロールでのフォントの母体となるFontを変更する
        ''' </summary>
        ''' <param name="targetList"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitFont(ByVal targetList As Control.ControlCollection)
            ' Each nested control takes defaultFont's family and size but keeps its own style, so
            ' a bold label stays bold.
            If targetList Is Nothing Then Exit Sub
            If defaultFont Is Nothing Then Exit Sub

            Dim targetFontStyle As FontStyle
            For Each obj As Control In targetList
                targetFontStyle = obj.Font.Style
                obj.Font = New Drawing.Font(defaultFont, targetFontStyle)
                InitFont(obj.Controls)
            Next obj
        End Sub


        ''' <summary>
        ''' Gives each LinkLabel a link area covering its whole current text; other controls are
        ''' searched recursively, but a LinkLabel's children are not.
        ''' </summary>
        Private Shared Sub initHelpLinkLabelArea(ByVal targetList As Control.ControlCollection)
            If targetList Is Nothing Then Exit Sub
            Dim lbl As Windows.Forms.LinkLabel
            For Each obj As Control In targetList
                If TypeOf obj Is LinkLabel Then
                    lbl = CType(obj, Windows.Forms.LinkLabel)
                    lbl.LinkArea = New LinkArea(0, lbl.Text.Length)
                Else
                    initHelpLinkLabelArea(obj.Controls)
                End If
            Next obj

        End Sub

        '윈도우폼 창 설정
        Public Shared Sub setHelpStyle(ByVal frm As Form)
            '윈도우폼 일경우 최대 / 최소 Disable
            If frm.IsMdiChild = False Then
                frm.MaximizeBox = False
                frm.MinimizeBox = False
                frm.ControlBox = True
            End If
            ' Same steps as setFormStyle1, with the file name written literally and a "\"
            ' separator, which gives the same HelpNamespace on Windows.
            Try
                Dim propInfoHelpProvider1 As PropertyInfo

                propInfoHelpProvider1 = frm.GetType.GetProperty("HelpProvider1")
                If propInfoHelpProvider1 IsNot Nothing Then
                    Dim targetHelpProvider As HelpProvider = CType(propInfoHelpProvider1.GetValue(frm, Nothing), HelpProvider)

                    targetHelpProvider.HelpNamespace = CConst.HELP_FOLDER & "\" & "AdminToolHelp.chm"
                    targetHelpProvider.SetHelpNavigator(frm, HelpNavigator.Topic)
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Public form of setHelpLinkLabelEvent; the remove-then-add pair keeps a single
        ''' HelpLinkClicked subscription however often it is called.
        ''' </summary>
        Public Shared Sub SetHelpLabelEventHandle(ByVal o As LinkLabel)
            Dim target As LinkLabel = o

            '정보입력
            RemoveHandler target.LinkClicked, AddressOf HelpLinkClicked

            '이벤트 연결
            AddHandler target.LinkClicked, AddressOf HelpLinkClicked
        End Sub

        Public Shared Sub InitCulture(ByVal target As Form)

            ' Same culture probe as at the end of InitFormStyle, without the link-area and font
            ' changes.
            Dim cultureInfo = My.Computer.Info.InstalledUICulture
            While True
                Dim langFolderPath As String = Path.Combine(Application.StartupPath, cultureInfo.Name)
                If Directory.Exists(langFolderPath) Then
                    Exit While
                Else
                    If cultureInfo.Parent.Name.Equals("") Then
                        My.Application.ChangeUICulture("en")
                        Exit While
                    End If
                    cultureInfo = cultureInfo.Parent
                End If
            End While
        End Sub


#End Region


    End Class
End Namespace
