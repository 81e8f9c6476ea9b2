' Localizes WinForms text and builds validation error messages from the assembly's string
' resources. Every lookup goes through getResource(String), which prefixes short keys with the
' default namespace and main form name, turns dots into underscores and reads My.Resources. The
' SetResource overloads start from a form, user control or control collection and take a root key
' from a type's full name. They set the title and MenuItem properties, then walk the control tree
' recursively, filling Text and tooltips from root.ControlName keys. The two type-name lists
' filled in the shared constructor decide which controls get text and which get tooltips, and
' ShowValidateError relies on GetErrorResource rewriting its detail argument.
Imports System
Imports System.IO
Imports System.Resources
Imports System.Reflection
Imports System.Text.RegularExpressions


Namespace Resource

Public Class CResourceUtility

	Private Shared guiclassNames As ArrayList

	''' <summary>
	''' VB runs the shared field initializers before this body, so both lists already exist here.
	''' Entries are compared against a control's exact GetType.FullName, so a subclass of a listed
	''' type is not matched.
	''' </summary>
	Shared Sub New()
		guiclassNames = New ArrayList
		guiclassNames.Add("System.Windows.Forms.Form")
		guiclassNames.Add("System.Windows.Forms.UserControl")
		' Only these types receive a tooltip, and only when a ToolTip component is passed into
		' SetResource.
		With myToolTipTargetControlNameList
			.Add("System.Windows.Forms.TextBox")
			.Add("System.Windows.Forms.Button")
			.Add("System.Windows.Forms.CheckBox")
			.Add("System.Windows.Forms.RadioButton")
			.Add("System.Windows.Forms.ComboBox")
			.Add("System.Windows.Forms.LinkLabel")
		End With
		' Only these types get their Text replaced from resources; Button, CheckBox, RadioButton
		' and LinkLabel are in both lists, so they get text and tooltip.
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

#Region "Definition"
	''' <summary>リソースに非ターゲットとして設定するコントロールに付加する文字列</summary>
	Const NOT_TARGET_SUFFIX As String = "_No"

	Private Shared myDefault As Boolean
	Private Shared myToolTipTargetControlNameList As New ArrayList
	Private Shared mySetTextControlNameList As New ArrayList
	''' <summary>
	''' The trailing dot makes the StartsWith test in getResource match only keys that already carry
	''' the full namespace.
	''' </summary>
	Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.PluginFunction.BulkMaintenance."
#End Region

#Region "Public Method"

	''' <summary>
	''' エラー内容に適したメッセージボックスを生成する
	''' </summary>
	''' <param name="enmErrorStatus">エラーの種類を表す列挙体</param>
	''' <param name="strFormatPatternValue">エラーの詳細項目
	''' (「SetUsableCharacters_Used」の場合には、"abc;def"等)</param>
	''' <remarks></remarks>
	Public Shared Sub ShowValidateError(ByVal enmErrorStatus As DataCheck.Fixed.ERR_STATUS, ByVal strFormatPatternValue As String)

		' GetErrorResource takes the detail ByRef and may replace it, so the check below sees the
		' new value. For TRACK_NAME_WORD an empty detail becomes "Public, BoxAdmin, Admin" and the
		' box shows the message, a line break, then that list; for FormatPattern with "abc;def"
		' the unavailable-characters message is followed by "abc;def".
		Dim sMessage As String = GetErrorResource(enmErrorStatus, strFormatPatternValue)

		If (strFormatPatternValue <> "") Then
			sMessage &= vbCrLf & strFormatPatternValue
		End If

		MessageBox.Show(sMessage, getResource("Title_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
	End Sub

	''' <summary>
	''' エラー内容に適したメッセージを取得する
	''' </summary>
	''' <param name="enmErrorStatus">エラーの種類を表す列挙体</param>
	''' <param name="strFormatPatternValue">エラーの詳細項目
	''' (「SetUsableCharacters_Used」の場合には、"abc;def"等)</param>
	''' <returns>ありえないエラーの種類を選択された場合には空文字を返す
	''' それ以外の場合にはエラーに適したメッセージを返す</returns>
	''' <remarks></remarks>
	Public Shared Function GetErrorResource(ByVal enmErrorStatus As DataCheck.Fixed.ERR_STATUS, ByRef strFormatPatternValue As String) As String

		'バリデート区分列挙体の種類毎にメッセージを設定し、追加情報を設定する
		Dim sMessage As String = ""
		' A status not handled below leaves the message as the empty string; MinLength, MinValue,
		' MaxValue and Type all share the ValidateError_InputArea text.
		Select Case enmErrorStatus
			Case DataCheck.Fixed.ERR_STATUS.Necessary
				sMessage = getResource("ValidateError_Neccesary")
			Case DataCheck.Fixed.ERR_STATUS.MinLength
				sMessage = getResource("ValidateError_InputArea")
			Case DataCheck.Fixed.ERR_STATUS.MaxLength
				sMessage = getResource("ValidateError_OverLength")
			Case DataCheck.Fixed.ERR_STATUS.MinValue
				sMessage = getResource("ValidateError_InputArea")
			Case DataCheck.Fixed.ERR_STATUS.MaxValue
				sMessage = getResource("ValidateError_InputArea")
			Case DataCheck.Fixed.ERR_STATUS.Type
				sMessage = getResource("ValidateError_InputArea")
			Case DataCheck.Fixed.ERR_STATUS.Numeric
				sMessage = getResource("ValidateError_InputNumeric")
			Case DataCheck.Fixed.ERR_STATUS.EnumValue
				sMessage = getResource("ValidateError_OutofEnum")
			Case DataCheck.Fixed.ERR_STATUS.FormatPattern
				' An empty detail means a plain format error; any non-empty detail is taken as the
				' list of characters that may not be used.
				If strFormatPatternValue = "" Then
					sMessage = getResource("ValidateError_Format")
				Else
					sMessage = getResource("ValidateError_Unavailable_Used")
				End If
			Case DataCheck.Fixed.ERR_STATUS.System
				sMessage = getResource("ValidateError_ErrorInput")
			Case DataCheck.Fixed.ERR_STATUS.TRACK_NAME_WORD
				sMessage = getResource("ValidateError_TrackNameWord")
				' Overwriting the ByRef argument hands the reserved words back to the caller,
				' which is how ShowValidateError appends them.
				strFormatPatternValue = "Public, BoxAdmin, Admin"
			Case DataCheck.Fixed.ERR_STATUS.USER_NAME_WORD
				sMessage = getResource("ValidateError_UserNameWord")
				strFormatPatternValue = "Public, BoxAdmin, Admin"
			Case DataCheck.Fixed.ERR_STATUS.Duplicat
				sMessage = getResource("ValidateError_Duplicate")
		End Select

		Return sMessage

	End Function

	''' <summary>
	''' Marks each Label as required: "User:" becomes "User*:" and "User" becomes "User*". Other
	''' control types are skipped, and calling twice on the same label adds a second mark.
	''' </summary>
	Public Shared Sub AddRequiredMark(ByVal targetList() As System.Windows.Forms.Control)
		For Each target As Control In targetList
			If TypeOf target Is Label Then
				Dim strValue As String = target.Text
				If strValue.EndsWith(":") Then
					strValue = strValue.Insert(strValue.Length - 1, "*")
				Else
					strValue &= "*"
				End If
				target.Text = strValue
			End If
		Next
	End Sub
#End Region

#Region "SetResource"
	''' <summary>
	''' 指定コントロールのリソースキーを、(ルートコントロール名).(対象コントロール名) の文字列で作成し、リソースを取得する
	''' </summary>
	''' <param name="target">取得対象のコントロール</param>
	''' <param name="sRootNamespace">ルートコントロール名(取得元リソースファイルのフルクラス名を指定する)</param>
	''' <returns>リソースID またはリソース</returns>
	''' <remarks></remarks>
	Private Shared Function getResource(ByVal target As System.Windows.Forms.Control, ByVal sRootNamespace As String) As String
		Dim resourceId As String
		If IsV1ResourceID(target.Tag) Then
			'V1 Format Resource ID
			resourceId = Convert.ToString(target.Tag).Trim
		Else
			'V2 Format Resource ID
			resourceId = sRootNamespace & "." & target.Name
		End If

		' Whatever the Tag holds, the key looked up is root.ControlName; for example root
		' "DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.FormA" and control btnOk give
		' "DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.FormA.btnOk".
		resourceId = sRootNamespace & "." & target.Name
		Dim res As String = getResource(resourceId)
		Return res

	End Function

	''' <summary>
	''' 指定リソースの内容を取得する
	''' </summary>
	''' <param name="resourceID">リソースID</param>
	''' <returns>リソースID に関連づけられたリソース</returns>
	''' <remarks></remarks>
	Public Shared Function getResource(ByVal resourceID As String) As String
		Dim resourceManager As ResourceManager = Nothing
		Try
			' Short keys are placed under the main form's namespace. For example, "Title_Error"
			' becomes
			' "DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.BulkMaintenanceMain.Title_Error".
			If Not resourceID.StartsWith(DEFAULT_NAMESPACE) Then
				resourceID = DEFAULT_NAMESPACE & "BulkMaintenanceMain." & resourceID
			End If
			' Dots are turned into underscores before lookup, so
			' "DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.FormA.btnOk" is read as
			' "DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_FormA_btnOk"; a name with no entry
			' makes GetString return Nothing rather than throw.
			Return My.Resources.ResourceManager.GetString(Replace(resourceID, ".", "_"))
		Catch ex As Exception
			' On any exception the key itself, already prefixed if it was short, is returned, so
			' the caller shows the key text instead of failing.
			Return resourceID
		Finally
		End Try
	End Function
#End Region

#Region "WinForm"
	''' <summary>
	''' リソースに基づきコンポーネントのテキストを設定する
	''' <para>key:Form名+"."+コントロール名</para>
	''' </summary>
	''' <param name="_form">設定するフォーム</param>
	''' <param name="_ToolTip">ToolTipコンポーネント</param>
	''' <remarks></remarks>
	Public Shared Sub SetResource(ByVal _form As System.Windows.Forms.Form, _
	  Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, _
	  Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)

		' The form's full type name is the root of every key, and the form title is looked up with
		' the root itself as key.
		Dim root As String = _form.GetType.FullName
		_form.Text = getResource(root)

		Dim c As Control
		Dim tp As System.Type = _form.GetType
		' DeclaredOnly limits the search to members the form's own class declares, so MenuItem
		' properties inherited from a base form are not visited; instance, static, public and
		' non-public members are all included.
		Const bindattribute As BindingFlags = BindingFlags.IgnoreCase Or _
	       BindingFlags.DeclaredOnly Or BindingFlags.Static Or _
	       BindingFlags.GetProperty Or BindingFlags.NonPublic Or _
	       BindingFlags.Instance Or BindingFlags.Public

		' GetProperties uses the binding flags above, and only properties of exact type
		' MenuItem get a caption. Each key is root.propertyName.
		Dim porp() As PropertyInfo = tp.GetProperties(bindattribute)
		Dim i As Integer
		Dim name As String

		For i = 0 To porp.Length - 1
			If porp(i).PropertyType Is GetType(MenuItem) Then
				name = porp(i).Name
				Dim mi As MenuItem = CType(porp(i).GetValue(_form, Nothing), MenuItem)
				' For example, root "...FormA" and property mnuFile give the key
				' "...FormA.mnuFile".
				mi.Text = getResource(root & "." & name)
			End If
		Next

		Dim j As Integer
		For j = 0 To _form.Controls.Count - 1
			c = _form.Controls.Item(j)
			' Text is set only for listed types, and a control whose name ends in "_No" (for
			' example btnClose_No) keeps its designer text.
			If mySetTextControlNameList.Contains(c.GetType.FullName) Then
				If Not c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					' Target Control
					c.Text = getResource(c, root)
				End If
			End If
			' The tooltip step runs for every control regardless of the text list;
			' setResourceToolTip applies its own type check.
			setResourceToolTip(root, c, _ToolTip)
			' A ListView's children are not walked. Every other control is recursed with the same
			' root, so nested controls are keyed root.ControlName at any depth, and controls need
			' names that differ across the whole form to get distinct text.
			If c.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
				setResourceListView(root, c)
			Else
				'ListView自体以外の内部収納Listviewは SetResource対象外で良い。
				SetResource(root, c.Controls, _ToolTip)
			End If
			name = ""
		Next
	End Sub

	''' <summary>
	''' リソース対象外とするコントロール配列を指定できる SetResource() メソッド
	''' </summary>
	''' <param name="_form">フォーム</param>
	''' <param name="notTargetControls">リソース対象外としたい文字名をもつコントロール配列</param>
	''' <param name="_ToolTip"></param>
	''' <remarks></remarks>
	Public Shared Sub SetResource(ByVal _form As System.Windows.Forms.Form, _
	  ByVal _ToolTip As System.Windows.Forms.ToolTip, _
	   ByVal notTargetControls() As System.Windows.Forms.Control)

		' Works like the first overload, except that controls named in notTargetControls get no
		' tooltip; their text is still set.
		Dim root As String = _form.GetType.FullName
		_form.Text = getResource(root)

		Dim c As Control
		Dim tp As System.Type = _form.GetType
		Const bindattribute As BindingFlags = BindingFlags.IgnoreCase Or _
	       BindingFlags.DeclaredOnly Or BindingFlags.Static Or _
	       BindingFlags.GetProperty Or BindingFlags.NonPublic Or _
	       BindingFlags.Instance Or BindingFlags.Public

		Dim porp() As PropertyInfo = tp.GetProperties(bindattribute)
		Dim i As Integer
		Dim name As String
		For i = 0 To porp.Length - 1
			If porp(i).PropertyType Is GetType(MenuItem) Then
				name = porp(i).Name
				Dim mi As MenuItem = CType(porp(i).GetValue(_form, Nothing), MenuItem)
				mi.Text = getResource(root & "." & name)
			End If

		Next

		' Set Control except NO Control
		Dim aryTarget As ArrayList = New ArrayList
		' Nothing is allowed and excludes no control. Names, not instances, are compared, so any
		' control anywhere in the tree with a listed name is excluded.
		If notTargetControls IsNot Nothing Then
			For i = 0 To notTargetControls.Length - 1
				aryTarget.Add(notTargetControls(i).Name)
			Next
		End If

		For i = 0 To _form.Controls.Count - 1
			c = _form.Controls.Item(i)
			If mySetTextControlNameList.Contains(c.GetType.FullName) Then
				If Not c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					c.Text = getResource(c, root)
				End If
			End If
			If Not aryTarget.Contains(c.Name) Then
				setResourceToolTip(root, c, _ToolTip)
			End If
			If c.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
				setResourceListView(root, c)
			Else
				' The array rather than the name list is passed down, so each nested level
				' rebuilds its own name list from it.
				SetResource(root, c.Controls, _ToolTip, notTargetControls)
			End If
			name = ""
		Next
	End Sub


	''' <summary>
	''' フォーム上の１Control以下のコントロールに対しリソースを設定する (標準ダイアログを使った場合に用いる)
	''' </summary>
	''' <param name="_form"></param>
	''' <param name="targetName"></param>
	''' <param name="_ToolTip"></param>
	''' <param name="_Menu"></param>
	''' <remarks></remarks>
	Public Shared Sub SetResource(ByVal _form As System.Windows.Forms.Form, _
	  ByVal targetName As String, _
	  Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, _
	  Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)
		'キー     Form名+"."+コントロール名+"."+ network_form
		Dim root As String = _form.GetType.FullName & "." & targetName

		' For example, form type "...FormA" and targetName "dlg" give root "...FormA.dlg", and the
		' title, menu items and every control key then sit under that root.
		_form.Text = getResource(root)

		Dim c As Control
		Dim tp As System.Type = _form.GetType
		Const bindattribute As BindingFlags = BindingFlags.IgnoreCase Or _
	       BindingFlags.DeclaredOnly Or BindingFlags.Static Or _
	       BindingFlags.GetProperty Or BindingFlags.NonPublic Or _
	       BindingFlags.Instance Or BindingFlags.Public

		Dim porp() As PropertyInfo = tp.GetProperties(bindattribute)
		Dim i As Integer
		Dim name As String
		For i = 0 To porp.Length - 1
			If porp(i).PropertyType Is GetType(MenuItem) Then
				name = porp(i).Name
				Dim mi As MenuItem = CType(porp(i).GetValue(_form, Nothing), MenuItem)
				mi.Text = getResource(root & "." & name)
			End If
		Next
		' Set Control
		Dim j As Integer
		For j = 0 To _form.Controls.Count - 1
			c = _form.Controls.Item(j)
			If mySetTextControlNameList.Contains(c.GetType.FullName) Then
				If Not c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					c.Text = getResource(c, root)
				End If
			End If
			setResourceToolTip(root, c, _ToolTip)
			If c.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
				setResourceListView(root, c)
			Else
				SetResource(root, c.Controls, _ToolTip)
			End If

			name = ""
		Next

	End Sub
	''' <summary>
	''' コントロールに対するリソース設定を行う
	''' </summary>
	''' <param name="_form"></param>
	''' <param name="targetControl"></param>
	''' <param name="_ToolTip"></param>
	''' <param name="_Menu"></param>
	''' <remarks></remarks>
	Public Shared Sub SetResource(ByVal _form As System.Windows.Forms.Form, _
	  ByVal targetControl As System.Windows.Forms.Control, _
	  Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, _
	  Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)

		' The root comes from the target control's type, but the title, menu properties and
		' controls walked are those of _form, so each key is the control's type name plus a name
		' found on the form.
		Dim root As String = targetControl.GetType.FullName

		_form.Text = getResource(root)

		Dim c As Control
		Dim tp As System.Type = _form.GetType
		Const bindattribute As BindingFlags = BindingFlags.IgnoreCase Or _
	       BindingFlags.DeclaredOnly Or BindingFlags.Static Or _
	       BindingFlags.GetProperty Or BindingFlags.NonPublic Or _
	       BindingFlags.Instance Or BindingFlags.Public

		Dim porp() As PropertyInfo = tp.GetProperties(bindattribute)
		Dim i As Integer
		Dim name As String
		For i = 0 To porp.Length - 1
			If porp(i).PropertyType Is GetType(MenuItem) Then
				name = porp(i).Name
				Dim mi As MenuItem = CType(porp(i).GetValue(_form, Nothing), MenuItem)
				mi.Text = getResource(root & "." & name)
			End If
		Next

		For i = 0 To _form.Controls.Count - 1
			c = _form.Controls.Item(i)
			If mySetTextControlNameList.Contains(c.GetType.FullName) Then
				If Not c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					c.Text = getResource(c, root)
				End If
			End If
			setResourceToolTip(root, c, _ToolTip)
			If c.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
				setResourceListView(root, c)
			Else
				SetResource(root, c.Controls, _ToolTip)
			End If
			name = ""
		Next

	End Sub
	''' <summary>
	''' Context Menu用のリソース設定メソッド
	''' </summary>
	''' <param name="objControl"></param>
	''' <param name="objContextMenu"></param>
	''' <remarks></remarks>
	Public Shared Sub SetResourceContext(ByVal objControl As System.Windows.Forms.Control, _
		ByVal objContextMenu As System.Windows.Forms.ContextMenu)

		' 親ルート決定
		Dim root As String = objControl.GetType.ToString()
		' The root is the control's type name, and the top-level items start with an empty parent
		' index.
		SetResourceMenuItems(root, "", objContextMenu.MenuItems)

	End Sub
	''' <summary>
	''' MenuItem用のリソース設定
	''' </summary>
	''' <param name="strNameSpace"></param>
	''' <param name="strParentIndex"></param>
	''' <param name="objMenuItemCollection"></param>
	''' <remarks></remarks>
	Private Shared Sub SetResourceMenuItems(ByVal strNameSpace As String, _
		ByVal strParentIndex As String, _
		ByVal objMenuItemCollection As System.Windows.Forms.Menu.MenuItemCollection)

		Dim strKey As String = ""

		' Set Control
		For Each objMenuItem As MenuItem In objMenuItemCollection
			With objMenuItem
				' Submenus are walked with the same namespace, so an item at any depth is keyed
				' namespace.ItemName.
				strKey = strNameSpace & "." & objMenuItem.Name
				.Text = getResource(strKey)
				If .MenuItems.Count > 0 Then
					SetResourceMenuItems(strNameSpace, "", .MenuItems)
				End If
			End With
		Next

	End Sub
#End Region

#Region "UserControl"
	''' <summary>
	''' リソースに基づきコンポーネントのテキストを設定する
	''' <para>key:UserControl名+"."+コントロール名</para>
	''' </summary>
	''' <param name="_UserControl">設定するコンポーネント</param>
	''' <param name="_ToolTip">ToolTipコンポーネント</param>
	''' <remarks></remarks>
	Public Shared Sub SetResource(ByVal _UserControl As System.Windows.Forms.UserControl, _
	  Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, _
	  Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)

		' Unlike the form overloads, the user control's own Text and its menu properties are not
		' touched; only its child tree is walked under its full type name.
		Dim root As String = _UserControl.GetType.FullName
		Dim name As String

		' Set Control
		Dim i As Integer
		For i = 0 To _UserControl.Controls.Count - 1
			Dim c As Control = _UserControl.Controls.Item(i)
			If mySetTextControlNameList.Contains(c.GetType.FullName) Then
				If Not c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					c.Text = getResource(c, root)
				End If
			End If
			setResourceToolTip(root, c, _ToolTip)
			If c.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
				setResourceListView(root, c)
			Else
				SetResource(root, c.Controls, _ToolTip)
			End If
			name = ""
		Next
	End Sub

#End Region

#Region "Controls"

	''' <summary>
	''' コントロールコレクションに対するリソース設定を行う
	''' </summary>
	''' <param name="_RootName"></param>
	''' <param name="_controls"></param>
	''' <param name="_ToolTip"></param>
	''' <remarks></remarks>
	Public Shared Sub SetResource(ByVal _RootName As String, _
	  ByVal _controls As Control.ControlCollection, _
	  ByVal _ToolTip As System.Windows.Forms.ToolTip)
		' A Nothing collection ends the recursion at once; otherwise the recursion ends at
		' controls with no children, where the loop runs zero times.
		If _controls Is Nothing Then
			Return
		End If
		' Set Control
		Dim i As Integer
		For i = 0 To _controls.Count - 1
			Dim c As Control = _controls.Item(i)
			If mySetTextControlNameList.Contains(c.GetType.FullName) Then
				If Not c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					c.Text = getResource(c, _RootName)
				End If
			End If
			setResourceToolTip(_RootName, c, _ToolTip)
			If c.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
				setResourceListView(_RootName, c)
			Else
				SetResource(_RootName, c.Controls, _ToolTip)
			End If
			Dim name As String = ""
		Next
	End Sub
	''' <summary>
	''' コントロールコレクションに対するリソース設定を行う リソース対象外を指定できる
	''' </summary>
	''' <param name="_RootName"></param>
	''' <param name="_controls"></param>
	''' <param name="_ToolTip"></param>
	''' <param name="notTargetControls">リソース適用対象外の既存コントロール配列</param>
	''' <remarks></remarks>
	Public Shared Sub SetResource(ByVal _RootName As String, _
	  ByVal _controls As Control.ControlCollection, _
	  ByVal _ToolTip As System.Windows.Forms.ToolTip, _
	  ByVal notTargetControls As System.Windows.Forms.Control())
		If _controls Is Nothing Then
			Return
		End If

		' Set Control Except No Control
		Dim aryTarget As ArrayList = New ArrayList
		Dim i As Integer
		If notTargetControls IsNot Nothing Then
			For i = 0 To notTargetControls.Length - 1
				aryTarget.Add(notTargetControls(i).Name)
			Next
		End If

		For i = 0 To _controls.Count - 1
			Dim c As Control = _controls.Item(i)
			If mySetTextControlNameList.Contains(c.GetType.FullName) Then
				If Not c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					c.Text = getResource(c, _RootName)
				End If
			End If
			' Names are matched at every depth because notTargetControls is passed into each
			' recursive call.
			If Not aryTarget.Contains(c.Name) Then
				setResourceToolTip(_RootName, c, _ToolTip)
			End If
			If c.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
				setResourceListView(_RootName, c)
			Else
				SetResource(_RootName, c.Controls, _ToolTip, notTargetControls)
			End If
			Dim name As String = ""
		Next
	End Sub

#End Region

#Region "ToolTipとListView"
	''' <summary>
	''' ToolTip Setting
	''' </summary>
	''' <param name="_parentName"></param>
	''' <param name="target"></param>
	''' <param name="_ToolTip"></param>
	''' <remarks></remarks>
	Private Shared Sub setResourceToolTip(ByVal _parentName As String, _
	  ByVal target As System.Windows.Forms.Control, _
	  ByVal _ToolTip As System.Windows.Forms.ToolTip)

		Dim defFlag As Boolean = True

		If _ToolTip Is Nothing Then
			defFlag = False
		End If

		' Both a ToolTip component and a listed type are required. The key is the control key plus
		' ".ToolTip"; for example parent "...FormA" and control txtUser give
		' "...FormA.txtUser.ToolTip".
		If defFlag AndAlso myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
			Dim name As String = _parentName & "." & target.Name
			Dim tooltipRes As String = name & ".ToolTip"
			Dim toolTipStr As String = getResource(tooltipRes)
			If toolTipStr Is Nothing Then
			ElseIf toolTipStr.StartsWith("_") Then
			End If
			' A missing key yields Nothing from getResource, and that value is still passed to
			' SetToolTip.
			_ToolTip.SetToolTip(target, toolTipStr)
		End If
	End Sub

	''' <summary>
	''' 6/3/13   Ver1.0
	''' ListView用SetResource
	''' </summary>
	''' <param name="parentName"></param>
	''' <param name="_ListView"></param>
	''' <remarks></remarks>
	Private Shared Sub setResourceListView(ByVal parentName As String, _
	 ByVal _ListView As System.Windows.Forms.ListView)
	End Sub
#End Region

#Region "Private Method"
	''' <summary>
	''' V1ResourceIDかどうか
	''' </summary>
	''' <param name="tag"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
		' For example, a Tag of " 01234 " trims to "01234" and passes, "1234" fails the length
		' test, and "12a45" has five characters but fails the pattern. The length check makes the
		' unanchored pattern cover the whole string.
		If tag Is Nothing Then
			Return False ' Not V1 Resource ID (Don't Care NULL)
		End If
		Dim str As String = Convert.ToString(tag).Trim
		If str.Length <> 5 Then
			Return False ' Not V1 Resource ID
		End If
		If Regex.IsMatch(str, "[0-9][0-9][0-9][0-9][0-9]") Then
			Return True 'V1 Format Resource ID
		End If
		Return False ' Not V1 Resource ID (Exist OtherCode)
	End Function
#End Region

#Region "NG時のログ保存機能"
	'Ver1.0  2012/03/30 add
	''' <summary>
	''' 未登録コードをファイルに出力する NG原因特定用処理
	''' c:\Temp に 同じ名前のテキストファイルを作成する必要あり
	''' </summary>
	''' <param name="strCode"></param>
	''' <remarks></remarks>
	Private Shared Sub SaveNGResources(ByVal strCode As String)
		' Appends one line per call, in UTF-8, to a fixed log file, and only when c:\Temp already
		' exists. Any error while writing is swallowed, so callers never see a failure.
		Dim sw As StreamWriter = Nothing
		Try
			If (Directory.Exists("c:\Temp")) = False Then
				Return
			End If
			Dim logfilepath As String = "c:\Temp\BulkMaintenanceMainLog.txt"
			sw = New StreamWriter(logfilepath, True, System.Text.Encoding.UTF8)
			sw.WriteLine(strCode)
			sw.Close()

		Catch ex As Exception
		Finally
			If sw IsNot Nothing Then
				sw.Close()
			End If
		End Try
	End Sub


#End Region
End Class

End Namespace
