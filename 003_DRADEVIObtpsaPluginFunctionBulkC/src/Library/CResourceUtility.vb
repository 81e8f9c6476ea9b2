' Replaces Windows Forms text with localized strings from the assembly resources. The SetResource
' overloads set a form's caption and its public MenuItem properties, then walk the child controls
' recursively to set Text and tooltips, using keys built from the form or user control type name
' plus member names. Every lookup goes through GetResource, which tries the current UI culture and
' then "en", while GetResourceTran turns dots into underscores before querying My.Resources. A
' miss returns "_" plus the key, so untranslated items stay visible on screen. The cultures and
' the type-name lists that decide which controls get text or tooltips are shared state, filled
' once by the shared constructor.
Imports System.Reflection
Imports System.IO
Imports System.Resources
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Library
    ''' <summary>
    ''' 言語リソース取得クラス
    ''' メニュー、メッセージ、フォーム等、言語リソースを取得する。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CResourceUtility
        Private Shared guiclassNames As ArrayList
        'リソースマネージャー
        Private Shared myResourceManager As ResourceManager
        ''' <summary>
        ''' Culture tried first for every lookup, fixed to the UI culture at the moment the shared
        ''' constructor runs.
        ''' </summary>
        Private Shared myCultureInfo As CultureInfo
        ''' <summary>
        ''' Fallback culture "en", read when the current culture yields nothing or when myDefault is
        ''' True.
        ''' </summary>
        Private Shared myCultureInfoDefault As CultureInfo      '2011.10.05 add
        ''' <summary>
        ''' When True, GetResource skips the current culture and reads only the "en" resources; the
        ''' default False gives current culture first, then English.
        ''' </summary>
        Private Shared myDefault As Boolean
        ''' <summary>
        ''' Exact type full names of the controls that setResourceToolTip gives a tooltip.
        ''' </summary>
        Private Shared myToolTipTargetControlNameList As ArrayList      '2011.10.05 add
        ''' <summary>
        ''' Exact type full names of the controls whose Text SetResource replaces; an unlisted type,
        ''' including a subclass of a listed one, keeps its designer text.
        ''' </summary>
        Private Shared mySetTextControlNameList As ArrayList      '2011.10.05 add

        ''' <summary>
        ''' Ends in a dot so that a message ID can be appended directly, e.g. "Msg1" becomes
        ''' "DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Msg1".
        ''' </summary>
        Private Shared ReadOnly DEFAULT_NAMESPACE As String = GetType(CResourceUtility).Namespace.Substring(0, GetType(CResourceUtility).Namespace.Length - "Library".Length)
        'コントロール名末尾の文字。この文字で終わるコントロールは翻訳対象外
        Private Const NOT_TARGET_SUFFIX As String = "_No"

        '共有コンストラクタ
        Shared Sub New()
            'リソースマネージャー設定
            myResourceManager = New ResourceManager("Resource", System.Reflection.Assembly.GetExecutingAssembly())
            ' The shared constructor runs once, on first use of the class, so a later change of
            ' CurrentUICulture does not affect lookups.
            myCultureInfo = New System.Globalization.CultureInfo(CultureInfo.CurrentUICulture.Name)
            myCultureInfoDefault = New System.Globalization.CultureInfo("en")      '2011.10.05 add

            myToolTipTargetControlNameList = New ArrayList      '2011.10.05 add
            mySetTextControlNameList = New ArrayList      '2011.10.05 add

            guiclassNames = New ArrayList()
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")

            ' TextBox and ComboBox get tooltips but no Text, and Label and GroupBox get Text but
            ' no tooltip, because each of these types is in only one of the two lists.
            With myToolTipTargetControlNameList      '2011.10.05 add
                .Add("System.Windows.Forms.TextBox")
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.ComboBox")
                .Add("System.Windows.Forms.TabPage")
                .Add("System.Windows.Forms.LinkLabel")
            End With

            With mySetTextControlNameList      '2012.05.06 add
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
        ''' Formオブジェクトの言語リソース設定
        ''' </summary>
        ''' <param name="_form">    対象Form</param>
        ''' <param name="_ToolTip"> 対象ツールチップ。省略可</param>
        ''' <param name="_Menu">    対象メニュー。省略可</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
            ' The caption key is the form's full type name; menus add "." and the property name,
            ' and controls add "." and the control name, so form N.FormMain with button btnOk
            ' gives key N.FormMain.btnOk.
            Dim sRootName As String
            Dim control As Control
            Dim oType As Type
            Dim properties() As PropertyInfo
            Dim propIdx As Integer
            Dim controlIdx As Integer
            Dim sTemp As String

            '2011.09.21 add
            sRootName = _form.GetType.FullName
            '
            ' フォームのテキストを設定
            '
            _form.Text = CResourceUtility.GetResource(sRootName)

            'メニューアイテムのテキストを設定
            oType = _form.GetType()
            ' GetProperties returns only public properties, and the Is test matches the declared
            ' type MenuItem exactly, so menu items held in non-public members or typed as a
            ' subclass are not translated.
            properties = oType.GetProperties()
            For propIdx = 0 To properties.Length - 1

                '2011.09.21 add
                If properties(propIdx).PropertyType Is GetType(System.Windows.Forms.MenuItem) Then
                    sTemp = properties(propIdx).Name

                    CType(properties(propIdx).GetValue(_form, Nothing), System.Windows.Forms.MenuItem).Text _
                        = GetResource(sRootName & "." & sTemp)

                End If
            Next

            ' Only the form's direct children are walked here; deeper levels are reached through
            ' the recursive overload.
            For controlIdx = 0 To _form.Controls.Count - 1
                control = CType(_form.Controls(controlIdx), Control)

                '2011.09.21 IF文は追加。中の行はインデントのみ付与
                If mySetTextControlNameList.Contains(control.GetType().FullName) AndAlso control.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                    ' Text is replaced only when the control's exact type is in
                    ' mySetTextControlNameList and its name does not end in "_No"; a missing key
                    ' shows up as "_" plus the key.
                    control.Text = GetResource(control, sRootName)      '2011.09.08  sRootName引数追加
                End If

                ' Tooltips are handled apart from the text rule, so a control whose name ends in
                ' "_No" can still get a tooltip.
                setResourceToolTip(sRootName, control, _ToolTip)

                ' A ListView is passed to setResourceListView, and its child controls are not
                ' walked.
                If control.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(sRootName, CType(control, ListView))
                Else
                    ' The recursion keeps the form root, so keys stay flat: button btnA inside
                    ' GroupBox grp1 on form N.F is looked up as N.F.btnA, not N.F.grp1.btnA, and
                    ' two controls with the same name share one key.
                    SetResource(sRootName, control.Controls, _ToolTip)
                End If
                sTemp = ""
            Next
        End Sub

        '2011.12.09 add
        ''' <summary>
        ''' Formオブジェクトの言語リソース設定
        ''' </summary>
        ''' <param name="_form">    対象Form</param>
        ''' <param name="_ToolTip"> 対象ツールチップ。省略可</param>
        ''' <param name="notTargetControls">    言語リソース対象外のコントロールコレクション。省略可</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal _ToolTip As ToolTip, ByVal notTargetControls As Control())
            ' Works like the first overload, except that controls whose Name matches one in
            ' notTargetControls get no tooltip; their Text is still replaced and their children
            ' are still walked.
            Dim sRootName As String
            Dim control As Control
            Dim oType As Type
            Dim properties() As PropertyInfo
            Dim propIdx As Integer
            Dim controlIdx As Integer
            Dim sTemp As String
            Dim notTargetControlNames As ArrayList

            sRootName = _form.GetType.FullName
            '
            ' フォームのテキストを設定
            '
            _form.Text = CResourceUtility.GetResource(sRootName)

            'メニューアイテムのテキストを設定
            oType = _form.GetType()
            properties = oType.GetProperties()
            For propIdx = 0 To properties.Length - 1

                If properties(propIdx).PropertyType Is GetType(System.Windows.Forms.MenuItem) Then
                    sTemp = properties(propIdx).Name

                    CType(properties(propIdx).GetValue(_form, Nothing), System.Windows.Forms.MenuItem).Text _
                        = GetResource(sRootName & "." & sTemp)

                End If
            Next

            ' Exclusion is by Name only: Nothing or an empty array excludes nothing, and any
            ' control anywhere in the tree with a matching name is excluded.
            notTargetControlNames = New ArrayList
            If notTargetControls IsNot Nothing Then
                For idx As Integer = 0 To notTargetControls.Length - 1
                    notTargetControlNames.Add(notTargetControls(idx).Name)
                Next
            End If

            For controlIdx = 0 To _form.Controls.Count - 1
                control = CType(_form.Controls(controlIdx), Control)

                If mySetTextControlNameList.Contains(control.GetType().FullName) AndAlso control.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                    control.Text = GetResource(control, sRootName)
                End If

                If notTargetControlNames.Contains(control.Name) = False Then
                    setResourceToolTip(sRootName, control, _ToolTip)
                End If

                If control.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(sRootName, CType(control, ListView))
                Else
                    ' The original array is passed down, and the recursive overload rebuilds the
                    ' name list at each level.
                    SetResource(sRootName, control.Controls, _ToolTip, notTargetControls)
                End If
                sTemp = ""
            Next
        End Sub

        '2011.09.09 add
        ''' <summary>
        ''' Formオブジェクトの指定Control内の言語リソース設定
        ''' </summary>
        ''' <param name="_form">        対象Form</param>
        ''' <param name="targetName">   対象Control名またはMenu名</param>
        ''' <param name="_ToolTip">     対象ツールチップ。省略可</param>
        ''' <param name="_Menu">        対象メニュー。省略可</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal targetName As String, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
            ' Only the key prefix changes: the root gains "." and targetName, so the caption, menu
            ' and control keys all carry it, e.g. N.F.Panel1.btnOk, and every control on the form
            ' is still walked, not only the one named targetName.
            Dim sRootName As String
            Dim control As Control
            Dim oType As Type
            Dim properties() As PropertyInfo
            Dim propIdx As Integer
            Dim controlIdx As Integer
            Dim sTemp As String

            sRootName = _form.GetType.FullName & "." & targetName
            '
            ' フォームのテキストを設定
            '
            _form.Text = CResourceUtility.GetResource(sRootName)

            'メニューアイテムのテキストを設定
            oType = _form.GetType()
            properties = oType.GetProperties()
            For propIdx = 0 To properties.Length - 1

                If properties(propIdx).PropertyType Is GetType(System.Windows.Forms.MenuItem) Then
                    sTemp = properties(propIdx).Name

                    CType(properties(propIdx).GetValue(_form, Nothing), System.Windows.Forms.MenuItem).Text _
                        = GetResource(sRootName & "." & sTemp)

                End If
            Next

            For controlIdx = 0 To _form.Controls.Count - 1
                control = CType(_form.Controls(controlIdx), Control)

                If mySetTextControlNameList.Contains(control.GetType().FullName) AndAlso control.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                    control.Text = GetResource(control, sRootName)
                End If

                setResourceToolTip(sRootName, control, _ToolTip)

                If control.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(sRootName, CType(control, ListView))
                Else
                    SetResource(sRootName, control.Controls, _ToolTip)
                End If
                sTemp = ""
            Next
        End Sub

        ''' <summary>
        ''' Formオブジェクトの指定Control内の言語リソース設定
        ''' </summary>
        ''' <param name="_form">            対象Form</param>
        ''' <param name="targetControl">    対象Control</param>
        ''' <param name="_ToolTip">         対象ツールチップ。省略可</param>
        ''' <param name="_Menu">            対象メニュー。省略可</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal targetControl As Control, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
            ' The root is the form's full type name; the caption, the menu keys and the keys of
            ' the controls inside the target control all start with it.
            Dim sRootName As String
            ' The own Text and tooltip of targetControl are left as they are; only the controls
            ' inside it are walked, while the form caption and menus are still reset.
            Dim control As Control
            Dim oType As Type
            Dim properties() As PropertyInfo
            Dim propIdx As Integer
            Dim controlIdx As Integer
            Dim sTemp As String

            sRootName = _form.GetType.FullName
            '
            ' フォームのテキストを設定
            '
            _form.Text = CResourceUtility.GetResource(sRootName)

            'メニューアイテムのテキストを設定
            oType = _form.GetType()
            properties = oType.GetProperties()
            For propIdx = 0 To properties.Length - 1

                If properties(propIdx).PropertyType Is GetType(System.Windows.Forms.MenuItem) Then
                    sTemp = properties(propIdx).Name

                    CType(properties(propIdx).GetValue(_form, Nothing), System.Windows.Forms.MenuItem).Text _
                        = GetResource(sRootName & "." & sTemp)

                End If
            Next

            For controlIdx = 0 To targetControl.Controls.Count - 1
                control = CType(targetControl.Controls(controlIdx), Control)

                If mySetTextControlNameList.Contains(control.GetType().FullName) AndAlso control.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                    control.Text = GetResource(control, sRootName)
                End If

                setResourceToolTip(sRootName, control, _ToolTip)

                If control.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(sRootName, CType(control, ListView))
                Else
                    SetResource(sRootName, control.Controls, _ToolTip)
                End If
                sTemp = ""
            Next
        End Sub

        ''' <summary>
        ''' UserControlオブジェクトの言語リソース設定
        ''' </summary>
        ''' <param name="_UserControl"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
            ' Only child controls are translated, with the user control's full type name as the
            ' root; no caption or menu item is set.
            Dim sRootName As String
            Dim control As Control
            Dim controlIdx As Integer
            Dim sTemp As String

            sRootName = _UserControl.GetType.FullName

            For controlIdx = 0 To _UserControl.Controls.Count - 1
                control = CType(_UserControl.Controls(controlIdx), Control)

                If mySetTextControlNameList.Contains(control.GetType().FullName) AndAlso control.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                    control.Text = GetResource(control, sRootName)
                End If

                setResourceToolTip(sRootName, control, _ToolTip)

                If control.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(sRootName, CType(control, ListView))
                Else
                    SetResource(sRootName, control.Controls, _ToolTip)
                End If
                sTemp = ""
            Next
        End Sub

        ''' <summary>
        ''' 指定コントロールの言語リソースを設定する。
        ''' 指定コントロールにコレクションがある場合は再帰的に呼び出す
        ''' </summary>
        ''' <param name="_RootName">    指定コントロールがある親の名前空間</param>
        ''' <param name="_controls">    対象コントロールコレクション</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)
            ' Depth-first walk that applies the same text, tooltip and ListView rules to every
            ' control under _controls, with _RootName unchanged at every level.
            Dim control As Control
            Dim controlIdx As Integer
            Dim sTemp As String

            ' Stops the recursion when there is no collection; an empty collection simply skips
            ' the loop.
            If _controls Is Nothing Then
                Exit Sub

            End If
            For controlIdx = 0 To _controls.Count - 1

                'resource for each controls in _controls
                '_controlsには取得したいコントロールがすでに含まれる
                control = _controls(controlIdx)

                If mySetTextControlNameList.Contains(control.GetType().FullName) AndAlso control.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                    control.Text = GetResource(control, _RootName)
                End If

                setResourceToolTip(_RootName, control, _ToolTip)

                If control.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(_RootName, CType(control, ListView))
                Else
                    SetResource(_RootName, control.Controls, _ToolTip)
                End If
                sTemp = ""
            Next
        End Sub

        '2011.12.09 add
        ''' <summary>
        ''' 指定コントロールの言語リソースを設定する。
        ''' 指定コントロールにコレクションがある場合は再帰的に呼び出す
        ''' </summary>
        ''' <param name="_RootName">    指定コントロールがある親の名前空間</param>
        ''' <param name="_controls">    対象コントロールコレクション</param>
        ''' <param name="notTargetControls">    対象外のコントロールコレクション</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, _
                                      ByVal _ToolTip As ToolTip, ByVal notTargetControls As Control())
            ' Same walk as the overload above, except that tooltips are skipped for controls whose
            ' Name matches one in notTargetControls.
            Dim control As Control
            Dim controlIdx As Integer
            Dim sTemp As String
            Dim notTargetControlNames As ArrayList

            If _controls Is Nothing Then
                Exit Sub
            End If

            notTargetControlNames = New ArrayList
            If notTargetControls IsNot Nothing Then
                For idx As Integer = 0 To notTargetControls.Length - 1
                    notTargetControlNames.Add(notTargetControls(idx).Name)
                Next
            End If

            For controlIdx = 0 To _controls.Count - 1

                'resource for each controls in _controls
                '_controlsには取得したいコントロールがすでに含まれる
                control = _controls(controlIdx)

                If mySetTextControlNameList.Contains(control.GetType().FullName) AndAlso control.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                    control.Text = GetResource(control, _RootName)
                End If

                If notTargetControlNames.Contains(control.Name) = False Then
                    setResourceToolTip(_RootName, control, _ToolTip)
                End If

                If control.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(_RootName, CType(control, ListView))
                Else
                    SetResource(_RootName, control.Controls, _ToolTip, notTargetControls)
                End If
                sTemp = ""
            Next
        End Sub

        ''' <summary>
        ''' menuを登録
        ''' </summary>
        ''' <param name="_parentName"></param>
        ''' <param name="target"></param>
        ''' <param name="_ToolTip"></param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)
            Dim sResouceName As String
            sResouceName = ""
        End Sub

        ''' <summary>
        ''' ツールチップオブジェクトの言語リソース設定
        ''' </summary>
        ''' <param name="_parentName">parent's namespace</param>
        ''' <param name="target">target control</param>
        ''' <param name="_ToolTip"></param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)
            ' A tooltip is set only when a ToolTip component is given and the control's exact type
            ' is in myToolTipTargetControlNameList; the key is the parent name, the control name
            ' and ".ToolTip", e.g. N.F.btnOk.ToolTip.
            Dim bEnable As Boolean
            Dim sTargetControlName As String
            Dim sPropertyName As String
            Dim sToolTipText As String

            bEnable = True
            If _ToolTip Is Nothing Then
                bEnable = False
            End If

            If bEnable AndAlso myToolTipTargetControlNameList.Contains(target.GetType().FullName) Then
                sTargetControlName = _parentName & "." & target.Name
                sPropertyName = sTargetControlName & ".ToolTip"
                sToolTipText = GetResource(sPropertyName)

                ' GetResource marks a miss by returning "_" plus the key, so any text that starts
                ' with "_" counts as missing here.
                If sToolTipText.StartsWith("_") Then
                    'resource not found.
                    sToolTipText = ""
                End If
                ' A missing key leaves the tooltip empty.
                _ToolTip.SetToolTip(target, sToolTipText)
            End If
        End Sub

        ''' <summary>
        ''' setResource for ListViewName
        ''' </summary>
        ''' <param name="_ListView"></param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)
        End Sub

        ''' <summary>
        ''' GUIリソースを取得する
        ''' </summary>
        ''' <returns>言語リソース</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResource(ByVal strResourceCode As String) As String

            '日本語リソースがない場合はen_usを取得しに行く。これにより日本語リソースが未翻訳の場合でもen_usが設定される。
            Dim sRtn As String
            ' Tries the current culture first, then "en" when that gives nothing; with myDefault
            ' True only "en" is read. Inside each lookup, ResourceManager also falls back through
            ' parent cultures to the neutral resources.
            If myDefault = False Then
                sRtn = CResourceUtility.GetResourceTran(myCultureInfo, strResourceCode)   '2011.10.05 メソッド名 _Printer > _Tran
                ' VB string comparison treats Nothing as equal to "", so a key the resource
                ' manager does not know also triggers the English lookup.
                If sRtn = "" Then
                    '日本語のリソースがない場合はen_usのリソースを取得する
                    sRtn = CResourceUtility.GetResourceTran(myCultureInfoDefault, strResourceCode)  '2011.10.05 メソッド名 _Printer > _Tran
                End If
            Else
                '言語設定が強制的にen_usの場合
                sRtn = CResourceUtility.GetResourceTran(myCultureInfoDefault, strResourceCode)  '2011.10.05 メソッド名 _Printer > _Tran
            End If
            ' 翻訳がない場合は'_'をつける
            If "".Equals(Trim(sRtn)) Then
                ' Trim of Nothing gives "", so a missing or blank-only text returns the key with a
                ' leading underscore and its dots intact, e.g. "_N.F.btnOk".
                Return "_" & strResourceCode
            End If

            Return sRtn

        End Function

        ''' <summary>
        ''' メニュー用言語リソース取得
        ''' </summary>
        ''' <param name="_form">メニュー定義を行っているForm</param>
        ''' <param name="_MenuName">メニュー名</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String

            ' Builds the same key that SetResource uses for a form's MenuItem properties: the
            ' form's full type name, ".", then the menu name.
            Dim SrcName As String
            Dim ResourceName As String
            SrcName = _form.GetType.FullName
            ResourceName = SrcName & "." & _MenuName

            GetResourceMenu = GetResource(ResourceName)
        End Function

        ''' <summary>
        ''' メッセージ用言語リソース取得
        ''' </summary>
        ''' <param name="_MessageId"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            ' A trimmed five-digit ID such as "12345" is used as the key as it is; anything else,
            ' e.g. "Msg1", is prefixed with DEFAULT_NAMESPACE.
            Dim id As String
            '2011.09.09 版数対応 if-else
            If IsV1ResourceID(_MessageId) Then
                id = _MessageId
            Else
                id = DEFAULT_NAMESPACE & _MessageId
            End If
            Return GetResource(id)
        End Function

        ''' <summary>
        ''' メッセージ用言語リソース取得
        ''' </summary>
        ''' <param name="_Sender"></param>
        ''' <param name="_MessageId"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
            ' The key is the sender's full type name, ".Message." and the ID, e.g.
            ' N.FormA.Message.001. A call whose first of two arguments is a String binds to the
            ' String overload below, not to this one.
            Dim SrcName As String
            Dim ResourceName As String
            SrcName = _Sender.GetType.FullName
            ResourceName = SrcName & ".Message." & _MessageId
            GetResourceMessage = GetResource(ResourceName)
        End Function

        ''' <summary>
        ''' メッセージ用言語リソース取得
        ''' </summary>
        ''' <param name="baseNameSpace"></param>
        ''' <param name="_MessageId"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
            ' Nothing or "" for baseNameSpace falls back to a fixed namespace; otherwise the key
            ' is baseNameSpace, ".Message." and the ID.
            Dim resourceName As String
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
                resourceName = "DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Message." & _MessageId
            Else
                resourceName = baseNameSpace & ".Message." & _MessageId
            End If
            Return GetResource(resourceName)
        End Function

        ''' <summary>
        ''' 言語リソース取得(内部処理)
        ''' </summary>
        ''' <param name="objCultureInfo">PCの言語設定</param>
        ''' <param name="strResourceCode">リソースコード</param>
        ''' <returns>言語リソース</returns>
        ''' <remarks></remarks>
        Private Shared Function GetResourceTran(ByVal objCultureInfo As CultureInfo, _
                                            ByVal strResourceCode As String) _
                                            As String

            ' Only MissingManifestResourceException is turned into ""; any other exception reaches
            ' the caller, and an unknown key makes GetString return Nothing rather than throw.
            Try
                '言語リソースの取得
                'リソースのキーでは'.'の代わりに'_'が使われている
                strResourceCode = Replace(strResourceCode, ".", "_")
                ' The dot-to-underscore change was made on the ByVal copy, so N.F.btnOk is looked
                ' up as N_F_btnOk while the caller's string keeps its dots.
                Return My.Resources.ResourceManager.GetString(strResourceCode, objCultureInfo)
            Catch e As MissingManifestResourceException
                '例外が発生した場合は""を返す
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' コンボボックスにデータを設定する。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="itemList"></param>
        ''' <remarks></remarks>
        Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            'ComboBoxのリストを設定
            target.DataSource = itemList
            ' For the binding to show and return values, each element of itemList must expose
            ' public properties named DisplayMember and ValueMember.
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub

        '2010.03.30　追加
        '
        '   ListViewのヘッダー文字列を取得する
        '　 DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.GUI.JOBLIST.Col0 のようにリソースファイルに保持
        Public Shared Function GetListViewColumnTitleList( _
                            ByVal fullName As String, _
                            ByVal maxIndex As Integer _
                            ) As String()
            ' Returns maxIndex + 1 titles, for Col0 through Col plus maxIndex, so maxIndex 2 gives
            ' three and maxIndex -1 gives an empty array; a missing title comes back as "_" plus
            ' its key.
            Dim resourceName As String
            Dim sret(maxIndex) As String
            Dim idx As Integer
            '
            For idx = 0 To maxIndex
                resourceName = "DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.GUI." & fullName & ".Col" & idx.ToString
                sret(idx) = GetResource(resourceName)
            Next
            Return sret
        End Function

        ''' <summary>
        ''' The key sent to GetResource is always the root, ".", and the control name, and the
        ''' result follows GetResource, including the "_" prefix on a miss.
        ''' </summary>
        Private Shared Function GetResource(ByVal target As Control, _
                ByVal sRootNamespace As String) As String
            Dim resourceName As String


            ' V1スタイルのリソース指定
            If IsV1ResourceID(target.Tag) Then
                resourceName = Convert.ToString(target.Tag).Trim()
            Else
                resourceName = sRootNamespace & "." & target.Name
            End If

            resourceName = sRootNamespace & "." & target.Name        '2011.09.09 再度復活版数対応

            Dim s As String = GetResource(resourceName)
            Return s
        End Function

        ''' <summary>
        ''' True only when the trimmed tag is exactly five characters and all of them are digits
        ''' 0-9: " 12345 " gives True, while "1234a", "123456" and Nothing give False.
        ''' </summary>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
            If tag Is Nothing Then
                Return False
            End If
            Dim s As String = Convert.ToString(tag).Trim()
            If s.Length <> 5 Then
                Return False
            End If
            If Regex.IsMatch(s, "[0-9][0-9][0-9][0-9][0-9]") Then
                Return True
            End If
            Return False
        End Function

        Private Shared Sub SaveNGResources(ByVal strCode As String, ByVal strText As String)
            Dim sw As StreamWriter = Nothing
            Try
                If Directory.Exists("c:\Temp") = False Then
                    Exit Sub
                End If
                Dim strFile As String = "c:\Temp\BulkConfigFileSettingLog.txt"
                If strText Is Nothing Then
                    strText = ""
                End If
                sw = New StreamWriter(strFile, True, Encoding.UTF8)
                sw.WriteLine(strCode & vbTab & strText)
                sw.Close()

            Catch ex As Exception
            Finally
                If sw IsNot Nothing Then
                    sw.Close()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' コンテキストメニューの言語設定
        ''' </summary>
        ''' <param name="objControl">メニューを追加するコントロール</param>
        ''' <param name="objContextMenu"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetResourceContext(ByVal objControl As Control, ByVal objContextMenu As ContextMenu)
            ' Keys are the control's full type name, ".", and the menu item name, e.g.
            ' N.FormMain.mnuCopy.
            Dim strNameSpace As String
            Dim strParentIndex As String = ""

            strNameSpace = objControl.GetType().ToString()

            Call SetResourceMenuItems(strNameSpace, strParentIndex, objContextMenu.MenuItems)

        End Sub

        ''' <summary>
        ''' コンテキストメニューのメニュー一覧設定
        ''' </summary>
        ''' <param name="strNameSpace"></param>
        ''' <param name="strParentIndex"></param>
        ''' <param name="objMenuItemCollection"></param>
        ''' <remarks></remarks>
        Private Shared Sub SetResourceMenuItems(ByVal strNameSpace As String, ByVal strParentIndex As String, ByVal objMenuItemCollection As Menu.MenuItemCollection)
            Dim objMenuItem As MenuItem
            Dim strMenuCode As String = ""

            ' Submenus are walked with the same namespace, so nested items also use the flat key
            ' of type name and item name.
            For Each objMenuItem In objMenuItemCollection
                With objMenuItem

                    strMenuCode = strNameSpace & "." & objMenuItem.Name
                    .Text = CResourceUtility.GetResource(strMenuCode)

                    If .MenuItems.Count > 0 Then
                        Call SetResourceMenuItems(strNameSpace, "", .MenuItems)
                    End If

                End With
            Next

        End Sub

    End Class
End Namespace
