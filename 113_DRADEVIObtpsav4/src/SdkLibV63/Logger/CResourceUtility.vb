' Shared by SdkLibV63 (113) and SdkLibV62: each compiles this file, SdkLibV62 with SDKLIBV62 defined.
Option Explicit On
Option Strict On

Imports System
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Text.RegularExpressions

#If SDKLIBV62 Then
Namespace SdkLibV62.Logger
#Else
Namespace SdkLibV63.Logger
#End If
	''' <summary>
	''' Fills texts of forms, user controls and their children from the Resources resource set. Keys
	''' are dotted names, made of a type full name followed by a control name. Every dot is replaced
	''' by an underscore before lookup.
	''' </summary>
	Public Class CResourceUtility
		Public Sub New()
		End Sub

		Private Shared guiclassNames As ArrayList
		Private Shared myDefault As Boolean
		Private Shared myToolTipTargetControlNameList As New ArrayList()
		Private Shared mySetTextControlNameList As New ArrayList()
#If SDKLIBV62 Then
		Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV62.Message."
#Else
		Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV63.Message."
#End If
		Private Const NOT_TARGET_SUFFIX As String = "_No"

		' <summary>
		' クラス変数を初期化します。
		' </summary>
		Shared Sub New()
			guiclassNames = New ArrayList()
			guiclassNames.Add("System.Windows.Forms.Form")
			guiclassNames.Add("System.Windows.Forms.UserControl")

			' Both lists below are compared with a control's exact runtime full type name, so
			' derived control classes match neither.
			With myToolTipTargetControlNameList
				.Add("System.Windows.Forms.TextBox")
				.Add("System.Windows.Forms.Button")
				.Add("System.Windows.Forms.CheckBox")
				.Add("System.Windows.Forms.RadioButton")
				.Add("System.Windows.Forms.ComboBox")
				.Add("System.Windows.Forms.TabPage")
			End With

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

		'	<summary>
		'	フォームにリソースの値をセットします。 _
		'	フォームだけでなく、コントロール、ポップアップメニューなどすべて
		'	リソースの値が反映されます。
		'	</summary>
		'	<param name="_form"></param>
		'	<param name="_ToolTip"></param>
		'	<param name="_Menu"></param>
		Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
			' Example: a form of type N.FMain gets the text of key N_FMain, and its Button btnOk
			' gets N_FMain_btnOk.
			Dim sParentName As String = _form.GetType().FullName

			_form.Text = GetResource(sParentName)

			Dim type As System.Type = _form.GetType()
			Dim props As PropertyInfo() = type.GetProperties()

			For count As Integer = 0 To props.Length - 1
				Dim prop As PropertyInfo = props(count)
				' Only public properties whose declared type is exactly MenuItem are handled. Each
				' of them must hold a non-null item when this runs.
				If prop.PropertyType Is GetType(System.Windows.Forms.MenuItem) Then
					Dim propName As String = prop.Name
					Dim menu As MenuItem = DirectCast(prop.GetValue(_form, Nothing), MenuItem)
					menu.Text = GetResource(sParentName & "." & propName)
				End If
			Next

			For i As Integer = 0 To _form.Controls.Count - 1
				Dim target As Control = _form.Controls(i)

				If mySetTextControlNameList.Contains(target.GetType().FullName) Then
					' Controls whose name ends in _No keep their designer text.
					If (Not target.Name.EndsWith(NOT_TARGET_SUFFIX)) Then
						target.Text = GetResource(target, sParentName)
					End If
				End If

				setResourceToolTip(sParentName, target, _ToolTip)

				' A ListView gets column titles instead, and its child controls are not visited.
				If target.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(sParentName, DirectCast(target, ListView))
				Else
					' Nested controls keep the form's name as key prefix, not their container's
					' name.
					SetResource(sParentName, target.Controls, _ToolTip)
				End If

				Dim sResourceCode As String = ""

			Next
		End Sub

		'	<summary>
		'	フォームにリソースの値をセットします。 _
		'	フォームだけでなく、コントロール、ポップアップメニューなどすべて
		'	リソースの値が反映されます。
		'	</summary>
		'	<param name="_UserControl"></param>
		'	<param name="_ToolTip"></param>
		'	<param name="_Menu"></param>
		Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
			Dim sParentName As String = _UserControl.GetType().FullName

			For i As Integer = 0 To _UserControl.Controls.Count - 1
				Dim target As Control = _UserControl.Controls(i)

				If mySetTextControlNameList.Contains(target.GetType().FullName) Then
					If (Not target.Name.EndsWith(NOT_TARGET_SUFFIX)) Then
						target.Text = GetResource(target, sParentName)
					End If
				End If

				setResourceToolTip(sParentName, target, _ToolTip)

				If target.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(sParentName, DirectCast(target, ListView))
				Else
					SetResource(sParentName, target.Controls, _ToolTip)
				End If

				Dim sResourceCode As String = ""

			Next
		End Sub

		Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)
			If (_controls Is Nothing) Then
				Return
			End If
			For i As Integer = 0 To _controls.Count - 1
				Dim target As Control = _controls(i)

				If mySetTextControlNameList.Contains(target.GetType().FullName) Then
					If (Not target.Name.EndsWith(NOT_TARGET_SUFFIX)) Then
						target.Text = GetResource(target, _RootName)
					End If
				End If

				setResourceToolTip(_RootName, target, _ToolTip)

				If target.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(_RootName, DirectCast(target, ListView))
				Else
					SetResource(_RootName, target.Controls, _ToolTip)
				End If

				Dim sResourceCode As String = ""
			Next
		End Sub

		' <summary>
		' メニューアイテムの表示文字列をリソースからセットする
		' </summary>
		' <param name="_parentName">行イテム名の親名</param>
		' <param name="target">フォーム</param>
		' <param name="_ToolTip">ツールチップ</param>
		Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)
			Dim sResourceCode As String = ""
		End Sub

		' <summary>
		' ツールチップテキストをセットする
		' </summary>
		' <param name="_parentName">ツールチップ親名</param>
		' <param name="target">フォーム</param>
		' <param name="_ToolTip">ツールチップ</param>
		Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)
			Dim canSetTooltip As Boolean = True
			' Without a ToolTip instance no tooltip is set. Key example: N.FMain.txtName.ToolTip.
			If (_ToolTip Is Nothing) Then
				canSetTooltip = False
			End If
			If (canSetTooltip AndAlso myToolTipTargetControlNameList.Contains(target.GetType().FullName)) Then
				Dim sTargetKey As String = _parentName & "." & target.Name
				Dim sToolTipKey As String = sTargetKey & ".ToolTip"
				Dim toolTipText As String = GetResource(sToolTipKey)
				If toolTipText.StartsWith("_") Then toolTipText = ""
				_ToolTip.SetToolTip(target, toolTipText)
			End If
		End Sub

		' <summary>
		' ListViewの表示文字列をリソースからセットする
		' </summary>
		' <param name="parentName">親オブジェクト名</param>
		' <param name="_ListView">セット対象のListView</param>
		Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)
			With _ListView
				For iIdx As Integer = 0 To ((_ListView.Columns.Count) - 1)
					' Example: column 2 of lvList on N.FMain uses key N.FMain.lvList.Col2.
					Dim sKey As String = parentName & "." & _ListView.Name & ".Col" & iIdx.ToString()
					Dim sResourceCode As String = ""
					.Columns(iIdx).Text = GetResource(sKey)
				Next
			End With
		End Sub

		' <summary>
		' リソースコードから対応するリソース値を返します。
		' </summary>
		' <param name="strResourceCode">リソースコード。</param>
		' <returns>リソース値。</returns>
		Public Shared Function GetResource(ByVal strResourceCode As String) As String
			Dim enzString As String = My.Resources.Resources.ResourceManager.GetString( _
			  getNormalizedNamespace(strResourceCode))
			' Trim treats Nothing as empty, so both a missing key and a blank value give "_" plus
			' the code. A MissingManifestResourceException is not caught here, unlike in
			' GetResourceTran.
			If "".Equals(Trim(enzString)) Then
				Return ("_" & strResourceCode)
			End If
			Return enzString
		End Function

		' <summary>
		' フォームのメニュー項目のリソースを返す
		' </summary>
		' <param name="_form">対象のフォーム</param>
		' <param name="_MenuName">対象のメニュー項目名</param>
		' <returns>対象のリソース値</returns>
		Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String
			Dim sParentName As String = _form.GetType().FullName
			Dim sReturnString As String = sParentName & "." & _MenuName
			Return GetResource(sReturnString)
		End Function

		' <summary>
		' フォーム等で使われているメッセージのリソースを返す(標準メッセージ用)_
		' 旧形式のリソースIDでも新形式のリソースIDでも取得できる
		' </summary>
		' <param name="_MessageId">メッセージID</param>
		' <returns>対象のリソース値</returns>
		Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
			Dim sReturnString As String
			' A five-digit ID is used as the full key. Anything else is prefixed with
			' DEFAULT_NAMESPACE, so E001 is looked up as
			' DRADEVIO_bt_psa_v4_SdkLibV63_Message_E001.
			If (IsV1ResourceID(_MessageId)) Then
				sReturnString = _MessageId
			Else
				sReturnString = DEFAULT_NAMESPACE & _MessageId
			End If
			Return GetResource(sReturnString)
		End Function

		' <summary>
		' フォーム等で使われているメッセージのリソースを返す(フォームのMessageタグで追加された場合)
		' </summary>
		' <param name="_Sender">送信元オブジェクト(フォーム、ユーザーコントロール)</param>
		' <param name="_MessageId">メッセージID</param>
		' <returns>対象のリソース値</returns>
		Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
			' A String first argument binds to the overload below, not to this one. Pass the form
			' or user control itself here.
			Dim sParentName As String = _Sender.GetType().FullName
			Dim sReturnString As String = sParentName & ".Message." & _MessageId
			Return GetResource(sReturnString)
		End Function

		' <summary>
		' フォーム等で使われているメッセージのリソースを返す(AssemblyFolderのMessageに追加された場合)
		' </summary>
		' <param name="baseNameSpace">アセンブリのベース名前空間</param>
		' <param name="_MessageId">メッセージID</param>
		' <returns>対象のリソース値</returns>
		Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
			Dim sReturnString As String
			' Nothing or an empty base namespace falls back to DEFAULT_NAMESPACE.
			If (baseNameSpace Is Nothing OrElse baseNameSpace.Equals("")) Then
				sReturnString = DEFAULT_NAMESPACE & _MessageId
			Else
				sReturnString = baseNameSpace & ".Message." & _MessageId
			End If
			Return GetResource(sReturnString)
		End Function

		' <summary>
		' リソースコードから対応するリソース値を返します。
		' </summary>
		' <param name="strResourceCode">リソースコード。</param>
		' <returns>リソース値。</returns>
		Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
			Dim enzString As String
			Try
				enzString = My.Resources.Resources.ResourceManager.GetString( _
				  getNormalizedNamespace(strResourceCode))
			Catch ex As System.Resources.MissingManifestResourceException
				enzString = ""
			End Try

			Return enzString
		End Function

		' <summary>
		' コンボボックスのアイテムをセットする
		' </summary>
		' <param name="target"></param>
		' <param name="itemList"></param>
		Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
			' Each item in the list must expose public properties named DisplayMember and
			' ValueMember.
			target.DataSource = itemList
			target.DisplayMember = "DisplayMember"
			target.ValueMember = "ValueMember"
		End Sub

		' <summary>
		' ListViewのカラム名のリストを返す
		' </summary>
		' <param name="fullName"></param>
		' <param name="maxIndex"></param>
		' <returns></returns>
		Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
			' maxIndex is inclusive, so 3 gives four titles, Col0 to Col3. The key prefix here is
			' fixed and does not use DEFAULT_NAMESPACE.
			Dim str As String() = New String(maxIndex) {}
			For i As Integer = 0 To maxIndex
				Dim sKey As String = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & i.ToString()
				str(i) = GetResource(sKey)
			Next
			Return str
		End Function

		' <summary>
		' リソースコードから対応するリソース値を返します。
		' </summary>
		' <param name="target">対象のオブジェクト</param>
		' <param name="sRootNamespace">リソースコードの元になるネームスペース</param>
		' <returns>リソース値。</returns>
		Private Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
			Dim resourceKey As String
			If (IsV1ResourceID(target.Tag)) Then
				resourceKey = Convert.ToString(target.Tag).Trim()
			Else
				resourceKey = sRootNamespace & "." & target.Name
			End If

			Dim strReturn As String = GetResource(resourceKey)
			Return strReturn
		End Function

		' <summary>
		' 対象の文字列が旧リソースID形式かを判定する
		' </summary>
		' <param name="tag">判定対象</param>
		' <returns>旧リソースID形式の場合、true</returns>
		Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
			If (tag Is Nothing) Then
				Return False
			End If

			Dim target As String = Convert.ToString(tag).Trim()
			' The ID must be exactly five characters after trimming, all digits. For example,
			' 01234 passes, but 1234 and 0123A do not.
			If (target.Length <> 5) Then
				Return False
			End If
			If (Regex.IsMatch(target, "[0-9][0-9][0-9][0-9][0-9]")) Then
				Return True
			Else
				Return False
			End If
		End Function

		Private Shared Function getNormalizedNamespace(ByVal target As String) As String
			If (target Is Nothing) Then
				Return ""
			End If
			' Resource names use underscores, so A.B.C becomes A_B_C. Nothing becomes an empty
			' name.
			Return target.Replace(".", "_")
		End Function

	End Class
End Namespace
