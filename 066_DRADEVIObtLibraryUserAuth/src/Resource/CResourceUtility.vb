' Fills WinForms captions, control texts and tooltips from the assembly's resources, keying each
' entry by a root name plus the control's Name. The form and user-control overloads fix the root,
' which is a type name, optionally extended, and hand each control's children to the two recursive
' SetResource overloads, which keep that same root at every depth. Text goes only to controls
' whose exact type name is in mySetTextControlNameList. Tooltips go only to types in
' myToolTipTargetControlNameList, and only when a ToolTip is passed. Lookups go through
' getResource, which adds the namespace prefix and maps dots to underscores; tooltip keys with no
' entry are appended to a log file by SaveNGResources.
Imports System.Collections
Imports System.Windows.Forms
Imports System.Reflection
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Text

Namespace Resource
    ''' <summary>
    ''' The type-name lists are filled once by the Shared constructor before any member runs.
    ''' </summary>
    Public Class CResourceUtility

#Region " 定数 "

        ''' <summary>
        ''' Prefix that the public getResource adds to any ID that does not already start with it.
        ''' </summary>
        Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.Library.UserAuth."
        ''' <summary>
        ''' Controls whose Name ends with this suffix keep their designer Text; their tooltip and
        ''' child controls are still processed.
        ''' </summary>
        Const NOT_TARGET_SUFFIX As String = "_No" '1680を参照して設定

#End Region

        ' GUIクラス（このクラスのサブクラスも含む）
        Private Shared guiclassNames As ArrayList

        ' メニューを含んでいるかどうか
        Private Shared myDefault As Boolean

#Region "変数"
        ' ツールチップテキストを付与する対象コントロール名リスト   
        Private Shared myToolTipTargetControlNameList As New ArrayList
        ' Textプロパティに文字列を設定する対象コントロール名リスト
        Private Shared mySetTextControlNameList As New ArrayList
#End Region

        ''' <summary>
        ''' Other members compare GetType.FullName for equality against these lists, so a subclass
        ''' of, for example, Button matches neither list and gets neither Text nor a tooltip.
        ''' </summary>
        Shared Sub New()

            '
            ' GUIクラスを設定 (exe以外はMainMenuを除外)
            '
            guiclassNames = New ArrayList
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")

            '
            ' ツールチップテキストを付与する対象クラスを設定
            '
            With myToolTipTargetControlNameList
                .Add("System.Windows.Forms.TextBox")
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.ComboBox")
                .Add("System.Windows.Forms.LinkLabel")
            End With

            '
            ' Textプロパティに文字列を設定する対象クラスを設定
            '
            With mySetTextControlNameList
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.GroupBox")
                .Add("System.Windows.Forms.MenuItem")
                .Add("System.Windows.Forms.Label")
                .Add("System.Windows.Forms.LinkLabel")
                .Add("System.Windows.Forms.ToolBarButton")
                .Add("System.Windows.Forms.TabPage")
            End With


        End Sub

        ''' <summary>
        ''' Only controls that pass TypeOf Label are changed, which includes subclasses such as
        ''' LinkLabel; calling this twice on the same label adds a second star.
        ''' </summary>
        Public Shared Sub AddRequiredMark(ByVal targetList As System.Windows.Forms.Control())

            '
            ' 必須マーク（:→*:、:なし→*）
            '
            Dim name As String
            For Each target As System.Windows.Forms.Control In targetList
                If TypeOf target Is Label Then
                    name = target.Text
                    If name.EndsWith(":") Then
                        ' Insert at Length - 1 puts the star just before the colon: "Name:"
                        ' (length 5) gets "*" at index 4, giving "Name*:".
                        name = name.Insert(name.Length - 1, "*")
                    Else
                        name = name + "*"
                    End If
                    target.Text = name
                End If
            Next

        End Sub

        Private Shared Function getResource(ByVal target As Control, ByVal sRootNamespace As String) As String

            Dim resourceID As String
            If IsV1ResourceID(target.Tag) Then
                '' ver 1.00.xxx のメッセージID の場合
                resourceID = Convert.ToString(target.Tag).Trim()
            Else
                resourceID = sRootNamespace + "." + target.Name
            End If

            ' Whatever the Tag holds, the key used is root.Name. For example, root "A.Form1" and
            ' Name "btnOK" give "A.Form1.btnOK", which getResource looks up as
            ' "DRADEVIO_bt_Library_UserAuth_A_Form1_btnOK".
            resourceID = sRootNamespace + "." + target.Name

            Dim text As String = getResource(resourceID)
            ' Only Nothing keeps the old Text; an empty resource string, or the ID returned after
            ' an exception, replaces it.
            If text Is Nothing Then
                text = target.Text
            End If
            Return text

        End Function

        ''' <summary>
        ''' IDs without the namespace prefix get it added, so "SsfcInfo" becomes
        ''' "DRADEVIO.bt.Library.UserAuth.SsfcInfo" before lookup.
        ''' </summary>
        Public Shared Function getResource(ByVal resourceID As String) As String

            Dim cm As System.Resources.ResourceManager = Nothing

            Try
                ' A Nothing ID makes StartsWith throw, so the Catch returns Nothing.
                If Not resourceID.StartsWith(DEFAULT_NAMESPACE) Then
                    resourceID = DEFAULT_NAMESPACE & resourceID
                End If

                ' Resource entries use underscores in place of dots, for example
                ' "DRADEVIO_bt_Library_UserAuth_SsfcInfo". A missing entry returns Nothing, not
                ' the ID. An exception returns the ID with whatever prefix has been added so far.
                Return My.Resources.Resources.ResourceManager.GetString(Replace(resourceID, ".", "_"))

            Catch e As Exception
                Return resourceID
            End Try

        End Function

        ''' <summary>
        ''' リソースからテキスト設定する
        ''' </summary>
        ''' <param name="_form">フォーム</param>
        ''' <param name="_ToolTip">ツールチップ</param>
        ''' <param name="_Menu">メニュー</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            ' Sets the caption from the form's own type name, then the Text of every public
            ' MenuItem property from form.PropertyName, then walks the direct controls.
            Dim targetControl As Control

            ' フォーム名取得
            Dim parentName As String = _form.GetType.FullName
            Dim name As String
            ' The caption takes whatever getResource returns, including Nothing for a missing
            ' entry; unlike control Text, it does not fall back to the current caption.
            _form.Text = getResource(parentName)

            Dim form_t As Type = _form.GetType
            Dim pinfos As PropertyInfo() = form_t.GetProperties
            For i As Integer = 0 To pinfos.Length - 1
                If pinfos(i).PropertyType Is GetType(MenuItem) Then
                    name = pinfos(i).Name
                    ' Each MenuItem property found must hold an instance, since its Text is set
                    ' with no Nothing check.
                    Dim menu As MenuItem = CType(pinfos(i).GetValue(_form, Nothing), MenuItem)
                    menu.Text = getResource(parentName & "." & name)
                End If
            Next

            For i As Integer = 0 To _form.Controls.Count - 1

                targetControl = _form.Controls.Item(i)

                ' _ControlにTextプロパティが存在する場合
                If mySetTextControlNameList.Contains(targetControl.GetType.FullName) Then
                    ' Nameの末尾に「_No」の場合、処理を回避する
                    If Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        targetControl.Text = getResource(targetControl, parentName)
                    End If
                End If

                ' ToolTipテキスト設定
                setResourceToolTip(parentName, targetControl, _ToolTip)

                ' A ListView goes to setResourceListView, which has an empty body, instead of
                ' being recursed into, so controls inside it are not visited.
                If targetControl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(parentName, CType(targetControl, System.Windows.Forms.ListView))
                Else
                    ' Children get the form name as root, not the container's name, so a button
                    ' inside a group box is keyed form.button.
                    SetResource(parentName, targetControl.Controls, _ToolTip)
                End If

                name = ""

            Next

        End Sub

        ''' <summary>
        ''' リソースからテキスト設定する
        ''' </summary>
        ''' <param name="_form">フォーム</param>
        ''' <param name="_ToolTip">ツールチップ</param>
        ''' <param name="notTargetControls">除外するコントロール(複数可)</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal _ToolTip As ToolTip, ByVal notTargetControls() As Control)

            ' Same walk as the overload above, but controls whose Name appears in
            ' notTargetControls get no tooltip; their Text is still set and their children are
            ' still walked.
            Dim targetControl As Control

            ' フォーム名取得
            Dim parentName As String = _form.GetType.FullName
            Dim name As String
            _form.Text = getResource(parentName)

            Dim form_t As Type = _form.GetType
            Dim pinfos As PropertyInfo() = form_t.GetProperties
            For i As Integer = 0 To pinfos.Length - 1
                If pinfos(i).PropertyType Is GetType(MenuItem) Then
                    name = pinfos(i).Name
                    Dim menu As MenuItem = CType(pinfos(i).GetValue(_form, Nothing), MenuItem)
                    menu.Text = getResource(parentName & "." & name)
                End If
            Next

            ' 配列に変換
            Dim notTargetCollection As New ArrayList
            ' Exclusion is by Name only, so any control at any depth that shares a name with an
            ' excluded control is skipped too; each array element must be non-Nothing.
            If Not notTargetControls Is Nothing Then
                For i As Integer = 0 To notTargetControls.Length - 1
                    notTargetCollection.Add(notTargetControls(i).Name)
                Next
            End If

            For i As Integer = 0 To _form.Controls.Count - 1

                targetControl = _form.Controls.Item(i)

                ' _ControlにTextプロパティが存在する場合
                If mySetTextControlNameList.Contains(targetControl.GetType.FullName) Then
                    ' Nameの末尾に「_No」の場合、処理を回避する
                    If Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        targetControl.Text = getResource(targetControl, parentName)
                    End If
                End If

                ' 除外要素かどうか
                If Not notTargetCollection.Contains(targetControl.Name) Then

                    ' ToolTipテキスト設定
                    setResourceToolTip(parentName, targetControl, _ToolTip)
                End If

                If targetControl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(parentName, CType(targetControl, System.Windows.Forms.ListView))
                Else
                    ' The original array is passed down, and the recursive overload rebuilds the
                    ' name list at every level of nesting.
                    SetResource(parentName, targetControl.Controls, _ToolTip, notTargetControls)
                End If

                name = ""

            Next

        End Sub

        ''' <summary>
        ''' リソースからテキスト設定する（名称指定）
        ''' </summary>
        ''' <param name="_form">フォーム</param>
        ''' <param name="targetName">テキストを設定したいコントロールの名称</param>
        ''' <param name="_ToolTip">ツールチップ</param>
        ''' <param name="_Menu">メニュー</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal targetName As String, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            ' The root here is the form's type name plus targetName; for example, "A.Form1" and
            ' "Edit" give "A.Form1.Edit". The caption, menu items and every control on the form
            ' are looked up under that longer key, and all controls are walked, not only one named
            ' targetName.
            Dim targetControl As Control

            ' フォーム名取得
            Dim parentName As String = _form.GetType.FullName & "." & targetName
            Dim name As String
            _form.Text = getResource(parentName)

            Dim form_t As Type = _form.GetType
            Dim pinfos As PropertyInfo() = form_t.GetProperties
            For i As Integer = 0 To pinfos.Length - 1
                If pinfos(i).PropertyType Is GetType(MenuItem) Then
                    name = pinfos(i).Name
                    Dim menu As MenuItem = CType(pinfos(i).GetValue(_form, Nothing), MenuItem)
                    menu.Text = getResource(parentName & "." & name)
                End If
            Next

            For i As Integer = 0 To _form.Controls.Count - 1

                targetControl = _form.Controls.Item(i)

                ' _ControlにTextプロパティが存在する場合
                If mySetTextControlNameList.Contains(targetControl.GetType.FullName) Then
                    ' Nameの末尾に「_No」の場合、処理を回避する
                    If Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        targetControl.Text = getResource(targetControl, parentName)
                    End If
                End If

                ' ToolTipテキスト設定
                setResourceToolTip(parentName, targetControl, _ToolTip)

                If targetControl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(parentName, CType(targetControl, System.Windows.Forms.ListView))
                Else
                    SetResource(parentName, targetControl.Controls, _ToolTip)
                End If

                name = ""

            Next

        End Sub

        ''' <summary>
        ''' コントロール単位でテキストを設定する
        ''' </summary>
        ''' <param name="_form">フォーム</param>
        ''' <param name="targetControl">テキストを設定したいコントロール</param>
        ''' <param name="_ToolTip">ツールチップ</param>
        ''' <param name="_Menu">メニュー</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal targetControl As Control, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            ' The root is the type full name of _form, and only targetControl and its children
            ' are walked.
            Dim con As Control

            ' フォーム名取得
            Dim parentName As String = _form.GetType.FullName
            Dim name As String
            ' The form caption and menu items are refreshed here as well, even though only one
            ' control subtree is walked.
            _form.Text = getResource(parentName)

            Dim form_t As Type = _form.GetType
            Dim pinfos As PropertyInfo() = form_t.GetProperties
            For i As Integer = 0 To pinfos.Length - 1
                If pinfos(i).PropertyType Is GetType(MenuItem) Then
                    name = pinfos(i).Name
                    Dim menu As MenuItem = CType(pinfos(i).GetValue(_form, Nothing), MenuItem)
                    menu.Text = getResource(parentName & "." & name)
                End If
            Next

            con = targetControl

            ' _ControlにTextプロパティが存在する場合
            If mySetTextControlNameList.Contains(con.GetType.FullName) Then
                ' Nameの末尾に「_No」の場合、処理を回避する
                If Not con.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    con.Text = getResource(con, parentName)
                End If
            End If

            ' ToolTipテキスト設定
            setResourceToolTip(parentName, con, _ToolTip)

            If con.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                setResourceListView(parentName, CType(con, System.Windows.Forms.ListView))
            Else
                SetResource(parentName, con.Controls, _ToolTip)
            End If

            name = ""

        End Sub

        ''' <summary>
        ''' リソースからテキスト設定する(UserControl)
        ''' </summary>
        ''' <param name="_UserControl">UserControl</param>
        ''' <param name="_ToolTip">ツールチップ</param>
        ''' <param name="_Menu">メニュー</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            ' Unlike the form overloads, no caption or menu is set; the root is the user control's
            ' own type name and its direct children are walked.
            Dim targetControl As Control

            ' フォーム名取得
            Dim parentName As String = _UserControl.GetType.FullName
            Dim name As String

            For i As Integer = 0 To _UserControl.Controls.Count - 1

                targetControl = _UserControl.Controls.Item(i)


                ' _ControlにTextプロパティが存在する場合
                If mySetTextControlNameList.Contains(targetControl.GetType.FullName) Then
                    ' Nameの末尾に「_No」の場合、処理を回避する
                    If Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        targetControl.Text = getResource(targetControl, parentName)
                    End If
                End If

                ' ToolTipテキスト設定
                setResourceToolTip(parentName, targetControl, _ToolTip)

                If targetControl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(parentName, CType(targetControl, System.Windows.Forms.ListView))
                Else
                    SetResource(parentName, targetControl.Controls, _ToolTip)
                End If

                name = ""

            Next

        End Sub

        ''' <summary>
        ''' リソースからテキスト設定する(ControlBase) 再帰的に呼ばれる
        ''' </summary>
        ''' <param name="_RootName">ルート名</param>
        ''' <param name="_controls">コントロール</param>
        ''' <param name="_ToolTip">ツールチップ</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)

            ' Recursion ends at controls with no children because the loop then runs zero times;
            ' the Nothing check guards direct callers.
            If _controls Is Nothing Then
                Exit Sub
            End If

            Dim targetControl As Control

            ' フォーム名取得
            Dim name As String

            For i As Integer = 0 To _controls.Count - 1

                targetControl = _controls.Item(i)

                ' _ControlにTextプロパティが存在する場合
                If mySetTextControlNameList.Contains(targetControl.GetType.FullName) Then
                    ' Nameの末尾に「_No」の場合、処理を回避する
                    If Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        ' Keys stay _RootName.Name at every depth, so two controls with the same
                        ' Name in different containers share one entry.
                        targetControl.Text = getResource(targetControl, _RootName)
                    End If
                End If

                ' ToolTipテキスト設定
                setResourceToolTip(_RootName, targetControl, _ToolTip)

                If targetControl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(_RootName, CType(targetControl, System.Windows.Forms.ListView))
                Else
                    SetResource(_RootName, targetControl.Controls, _ToolTip)
                End If

                name = ""

            Next

        End Sub

        ''' <summary>
        ''' リソースからテキスト設定する(ControlBase) 再帰的に呼ばれる
        ''' </summary>
        ''' <param name="_RootName">ルート名</param>
        ''' <param name="_controls">コントロール</param>
        ''' <param name="_ToolTip">ツールチップ</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip, ByVal notTargetControls() As Control)

            If _controls Is Nothing Then
                Exit Sub
            End If

            ' 配列に変換
            Dim notTargetCollection As New ArrayList
            If Not notTargetControls Is Nothing Then
                For i As Integer = 0 To notTargetControls.Length - 1
                    notTargetCollection.Add(notTargetControls(i).Name)
                Next
            End If

            Dim targetControl As Control

            ' フォーム名取得
            Dim name As String

            For i As Integer = 0 To _controls.Count - 1

                targetControl = _controls.Item(i)

                ' _ControlにTextプロパティが存在する場合
                If mySetTextControlNameList.Contains(targetControl.GetType.FullName) Then
                    ' Nameの末尾に「_No」の場合、処理を回避する
                    If Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        targetControl.Text = getResource(targetControl, _RootName)
                    End If
                End If

                ' 除外要素かどうか
                If Not notTargetCollection.Contains(targetControl.Name) Then

                    ' ToolTipテキスト設定
                    setResourceToolTip(_RootName, targetControl, _ToolTip)
                End If

                If targetControl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(_RootName, CType(targetControl, System.Windows.Forms.ListView))
                Else
                    SetResource(_RootName, targetControl.Controls, _ToolTip, notTargetControls)
                End If

                name = ""

            Next

        End Sub


        ''' <summary>
        ''' ツールチップテキスト設定
        ''' </summary>
        ''' <param name="_parentName">親名</param>
        ''' <param name="target">設定対象コントロール</param>
        ''' <param name="_ToolTip">ツールチップ</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)


            ' ツールチップオブジェクトをパラメータで受けている場合で、
            ' 設定対象コントロールがツールチップを設定する対象コントロールの場合のみ処理する
            Dim targetFlag As Boolean = True
            ' Without a ToolTip nothing is set or logged, even for eligible controls.
            If _ToolTip Is Nothing Then
                targetFlag = False
            End If
            If targetFlag AndAlso myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then

                Dim controlName As String = _parentName & "." & target.Name
                ' Example: root "A.Form1" and Name "btnOK" give "A.Form1.btnOK.ToolTip", looked up
                ' as "DRADEVIO_bt_Library_UserAuth_A_Form1_btnOK_ToolTip".
                Dim resourceName As String = controlName & ".ToolTip"
                Dim text As String = getResource(resourceName)
                ' A missing entry is logged as key=current Text, and the tooltip shows "_" plus
                ' the key. An entry starting with "_" is logged the same way but shown unchanged.
                If text Is Nothing Then
                    ' リソースに無い場合存在する場合
                    SaveNGResources(resourceName & "=" & target.Text)
                    text = "_" & resourceName
                ElseIf text.StartsWith("_") Then
                    ' 文字列の先頭が「_」の場合
                    SaveNGResources(resourceName & "=" & target.Text)
                End If
                ' text is never Nothing at this point, so every eligible control gets some tooltip
                ' text once a ToolTip is supplied.
                _ToolTip.SetToolTip(target, text)
            End If

        End Sub

        ''' <summary>
        ''' リソースからテキストを設定する(ListView)
        ''' </summary>
        ''' <param name="parentName">親名</param>
        ''' <param name="_ListView">ListView</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)

        End Sub

        ''' <summary>
        ''' Ver.1.00.xxx のIDかどうか？
        ''' </summary>
        ''' <param name="tag">Tagプロパティ値</param>
        ''' <returns>True ＝ Ver.1.00.xxx のリソースID</returns>
        ''' <remarks></remarks>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean


            If tag Is Nothing Then
                '' Tagが設定されていない
                Return False
            End If

            Dim resourceID As String = Convert.ToString(tag).Trim()

            ' The length test plus the five-digit pattern means the whole trimmed Tag must be
            ' digits, since IsMatch alone would also find five digits inside a longer string.
            ' "01234" and " 12345 " pass; "1234" and "1234a" fail.
            If resourceID.Length <> 5 Then
                '' リソースIDが 5桁の数字でない
                Return False
            End If


            If Regex.IsMatch(resourceID, "[0-9][0-9][0-9][0-9][0-9]") Then
                '' 5桁の文字列であるが、5桁の数値かどうか
                '' IsMatchは正規表現 [0-9][0-9][0-9][0-9][0-9] に一致しているかどうかを調べる
                Return True
            Else
                Return False
            End If


        End Function

        ''' <summary>
        ''' リソースに未定義なメッセージコードを保存する
        ''' </summary>
        ''' <param name="strCode">メッセージコード行</param>
        ''' <remarks></remarks>
        Private Shared Sub SaveNGResources(ByVal strCode As String)

            Dim writer As StreamWriter = Nothing

            Try
                ' Nothing is written unless the directory already exists, because it is not
                ' created here.
                If Directory.Exists("c:\Temp") Then
                    Dim textFile As String = "c:\Temp\AuthInfoRegistLog.txt"
                    ' The file is opened in append mode with UTF-8, so each unresolved key adds
                    ' one line and earlier lines are kept.
                    writer = New StreamWriter(textFile, True, System.Text.Encoding.UTF8)
                    writer.WriteLine(strCode)

                    writer.Close()
                End If
            Catch
                ' 出力失敗
            Finally
                ' Closing again in Finally covers a failure after the writer opened; a second
                ' Close on an already closed writer has no further effect, and every exception
                ' here is swallowed.
                If Not writer Is Nothing Then writer.Close()
            End Try

        End Sub
    End Class
End Namespace
