' Localizes WinForms screens from the assembly's string resources: window captions, public
' MenuItem properties, control texts, tooltips and ListView column headers. Each key is a dotted
' root (usually a type's full name) plus a control name, fetched through GetResource, which turns
' dots into underscores. Each SetResource overload handles its top-level container and then
' recurses through a ControlCollection overload with the same root, so nested keys never include
' their containers' names. Whether a control gets text, a tooltip or column headers depends on
' exact Type.FullName matches against two lists filled once by the shared constructor. Missing
' entries come back as "_" plus the key, so untranslated items stay visible.
Imports System.Resources
Imports System.Globalization
Imports System.Reflection
Imports System.Text.RegularExpressions

Namespace RTUAFileLib.Utility
	Public Class ResourceUtility

		''' <summary>
		''' GUIであるクラスの型名(Namespaceも含める)のリスト
		''' </summary>
		''' <remarks></remarks>
		Private Shared guiclassNames As ArrayList

		Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Library.RTUAFileLib."
		Private Const GUI_STRING As String = "GUI."

		Private Shared myDefault As Boolean

		''' <summary>
		''' ツールチップを表示すべきControlのタイプ(クラス)の型名のリスト
		''' </summary>
		''' <remarks></remarks>
		Private Shared myToolTipTargetControlNameList As New ArrayList
		Private Shared mySetTextControlNameList As New ArrayList

		''' <summary>
		''' リソースからテキストを取得したときに、設定しないリソース項目名の末尾文字列情報 ※対象文字列無し
		''' </summary>
		''' <remarks></remarks>
		Private Const NOT_TARGET_SUFFIX As String = "_No"

		''' <summary>
		''' The lists hold exact Type.FullName strings, so a class derived from Button or Label does
		''' not match and keeps its designer text.
		''' </summary>
		Shared Sub New()
			'Formであれば対象とするタイプのリスト
			guiclassNames = New ArrayList()
			guiclassNames.Add("System.Windows.Forms.Form")
			guiclassNames.Add("System.Windows.Forms.UserControl")

			'ツールチップを表示すべきコントロール(クラス)のリスト
			With myToolTipTargetControlNameList
				.Add("System.Windows.Forms.TextBox")
				.Add("System.Windows.Forms.Button")
				.Add("System.Windows.Forms.CheckBox")
				.Add("System.Windows.Forms.RadioButton")
				.Add("System.Windows.Forms.ComboBox")
				.Add("System.Windows.Forms.TabPage")
				.Add("System.Windows.Forms.NumericUpDown")
			End With

			'リソースから表示文字列を設定するコントロール(クラス)のリスト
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
				.Add("System.Windows.Forms.NumericUpDown")
			End With
		End Sub

#Region "リソース情報の設定"

		''' <summary>
		''' The form's full type name is the key root. For example, a Button btnOk on form Ns.Form1
		''' reads key "Ns.Form1.btnOk", stored as "Ns_Form1_btnOk".
		''' </summary>
		Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
			Dim _namespace As String = _form.GetType.FullName
			_form.Text = GetResource(_namespace)

			Dim _Name As String

			Dim _type As Type = _form.GetType()
			Dim _tmp As String

			Dim _properties() As PropertyInfo = _type.GetProperties()
			Dim i As Integer
			For i = 0 To _properties.Length - 1
				' Every public property typed exactly as MenuItem gets text from root plus "."
				' plus property name. Its value is read by reflection and must not be Nothing.
				If _properties(i).PropertyType Is GetType(MenuItem) = True Then
					_tmp = _properties(i).Name
					DirectCast(_properties(i).GetValue(_form, Nothing), MenuItem).Text = GetResource(_namespace & "." & _tmp)
				End If
			Next
			For i = 0 To _form.Controls.Count - 1
				Dim _control As Control = _form.Controls.Item(i)
				' リソースからテキストをセットする
				If mySetTextControlNameList.Contains(_control.GetType.FullName) AndAlso Not _control.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					' Names ending in "_No" (case-sensitive here) keep their designer text, so
					' labels carrying data values are not overwritten.
					_control.Text = GetResource(_control, _namespace)
				End If

				' Tooltips are set only when a ToolTip was passed; see setResourceToolTip.
				setResourceToolTip(_namespace, _control, _ToolTip)

				' ListView children are not walked; only its column headers are localized.
				If _control.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(_namespace, DirectCast(_control, ListView))
				Else
					' Children keep the form's root, so a control inside a panel is keyed as
					' "Ns.Form1.child", not through the panel's name.
					SetResource(_namespace, _control.Controls, _ToolTip)
				End If
				_Name = ""
			Next
		End Sub
		Public Shared Sub SetResource(ByVal _form As Form, ByVal _ToolTip As ToolTip, ByVal notTargetControls() As Control)
			Dim _namespace As String = _form.GetType.FullName
			_form.Text = GetResource(_namespace)

			Dim _Name As String

			Dim _type As Type = _form.GetType()
			Dim _tmp As String

			Dim _properties() As PropertyInfo = _type.GetProperties()
			Dim i As Integer
			For i = 0 To _properties.Length - 1
				If _properties(i).PropertyType Is GetType(MenuItem) = True Then
					_tmp = _properties(i).Name
					DirectCast(_properties(i).GetValue(_form, Nothing), MenuItem).Text = GetResource(_namespace & "." & _tmp)
				End If
			Next
			' The exclusion list only suppresses tooltips; excluded controls still get text and
			' their children are still walked.
			Dim notTargetControlNames As New ArrayList
			If notTargetControls IsNot Nothing Then
				For i = 0 To notTargetControls.Length - 1
					notTargetControlNames.Add(notTargetControls(i).Name)
				Next
			End If
			For i = 0 To _form.Controls.Count - 1
				Dim _control As Control = _form.Controls.Item(i)
				' リソースからテキストをセットする
				If mySetTextControlNameList.Contains(_control.GetType.FullName) AndAlso Not _control.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					_control.Text = GetResource(_control, _namespace)
				End If

				If notTargetControlNames.Contains(_control.Name) = False Then
					setResourceToolTip(_namespace, _control, _ToolTip)
				End If

				If _control.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(_namespace, DirectCast(_control, ListView))
				Else
					' The original array is passed down, and the ControlCollection overload
					' rebuilds its name list at each level.
					SetResource(_namespace, _control.Controls, _ToolTip, notTargetControls)
				End If
				_Name = ""
			Next
		End Sub

		Public Shared Sub SetResource(ByVal _form As Form, ByVal targetName As String, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
			' Same flow as the default overload, but every key gets targetName inserted after the
			' form's type name.
			Dim _namespace As String = _form.GetType.FullName + "." + targetName
			_form.Text = GetResource(_namespace)

			Dim _Name As String

			Dim _type As Type = _form.GetType()
			Dim _tmp As String

			Dim _properties() As PropertyInfo = _type.GetProperties()
			Dim i As Integer
			For i = 0 To _properties.Length - 1
				If _properties(i).PropertyType Is GetType(MenuItem) = True Then
					_tmp = _properties(i).Name
					DirectCast(_properties(i).GetValue(_form, Nothing), MenuItem).Text = GetResource(_namespace & "." & _tmp)
				End If
			Next
			For i = 0 To _form.Controls.Count - 1
				Dim _control As Control = _form.Controls.Item(i)
				' リソースからテキストをセットする
				If mySetTextControlNameList.Contains(_control.GetType.FullName) AndAlso Not _control.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					_control.Text = GetResource(_control, _namespace)
				End If

				setResourceToolTip(_namespace, _control, _ToolTip)

				If _control.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(_namespace, DirectCast(_control, ListView))
				Else
					SetResource(_namespace, _control.Controls, _ToolTip)
				End If
				_Name = ""
			Next
		End Sub

		Public Shared Sub SetResource(ByVal _form As Form, ByVal targetControl As Control, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
			' Caption, menu items and every control key are rooted at targetControl's type full
			' name, while the walk still covers the form's own controls.
			Dim _namespace As String = targetControl.GetType.FullName
			_form.Text = GetResource(_namespace)

			Dim _Name As String

			Dim _type As Type = _form.GetType()
			Dim _tmp As String

			Dim _properties() As PropertyInfo = _type.GetProperties()
			Dim i As Integer
			For i = 0 To _properties.Length - 1
				If _properties(i).PropertyType Is GetType(MenuItem) = True Then
					_tmp = _properties(i).Name
					DirectCast(_properties(i).GetValue(_form, Nothing), MenuItem).Text = GetResource(_namespace & "." & _tmp)
				End If
			Next
			For i = 0 To _form.Controls.Count - 1
				Dim _control As Control = _form.Controls.Item(i)
				' リソースからテキストをセットする
				If mySetTextControlNameList.Contains(_control.GetType.FullName) AndAlso Not _control.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					_control.Text = GetResource(_control, _namespace)
				End If

				setResourceToolTip(_namespace, _control, _ToolTip)

				If _control.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(_namespace, DirectCast(_control, ListView))
				Else
					SetResource(_namespace, _control.Controls, _ToolTip)
				End If
				_Name = ""
			Next
		End Sub

		''' <summary>
		''' A UserControl gets no caption and no menu pass; only its child controls are localized,
		''' keyed under the UserControl's type full name.
		''' </summary>
		Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
			Dim _namespace As String = _UserControl.GetType.FullName
			Dim _Name As String
			For i As Integer = 0 To _UserControl.Controls.Count - 1
				Dim _control As Control = _UserControl.Controls.Item(i)
				' リソースからテキストをセットする
				If mySetTextControlNameList.Contains(_control.GetType.FullName) AndAlso _
				Not _control.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					_control.Text = GetResource(_control, _namespace)
				End If

				setResourceToolTip(_namespace, _control, _ToolTip)

				If _control.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(_namespace, DirectCast(_control, ListView))
				Else
					SetResource(_namespace, _control.Controls, _ToolTip)
				End If
				_Name = ""
			Next
		End Sub

		''' <summary>
		''' Recursive worker for all overloads. A Nothing collection ends the branch, and _RootName
		''' never changes on the way down.
		''' </summary>
		Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)
			If _controls Is Nothing Then Exit Sub
			Dim _Name As String
			For i As Integer = 0 To _controls.Count - 1
				Dim _control As Control = _controls(i)

				' リソースからテキストをセットする
				If mySetTextControlNameList.Contains(_control.GetType.FullName) AndAlso _
				Not _control.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					_control.Text = GetResource(_control, _RootName)
				End If

				setResourceToolTip(_RootName, _control, _ToolTip)

				If _control.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(_RootName, DirectCast(_control, ListView))
				Else
					SetResource(_RootName, _control.Controls, _ToolTip)
				End If
				_Name = ""
			Next
		End Sub

		''' <summary>
		''' Like the overload above, but controls whose Name is in notTargetControls get no tooltip.
		''' Name matching is by string, so it applies at every depth.
		''' </summary>
		Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip, ByVal notTargetControls() As Control)
			If _controls Is Nothing Then Exit Sub
			Dim notTargetControlNames As New ArrayList
			If notTargetControls IsNot Nothing Then
				For i As Integer = 0 To notTargetControls.Length - 1
					notTargetControlNames.Add(notTargetControls(i).Name)
				Next
			End If

			For i As Integer = 0 To _controls.Count - 1
				Dim _control As Control = _controls(i)

				' リソースからテキストをセットする
				If mySetTextControlNameList.Contains(_control.GetType.FullName) AndAlso Not _control.Name.EndsWith(NOT_TARGET_SUFFIX) Then
					_control.Text = GetResource(_control, _RootName)
				End If

				If notTargetControlNames.Contains(_control.Name) = False Then
					setResourceToolTip(_RootName, _control, _ToolTip)
				End If

				If _control.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
					setResourceListView(_RootName, DirectCast(_control, ListView))
				Else
					SetResource(_RootName, _control.Controls, _ToolTip, notTargetControls)
				End If

				Dim _Name As String = ""
			Next
		End Sub

		''' <summary>
		''' Menuリソース再帰処理
		''' </summary>
		''' <param name="_parentName">親的情報</param>
		''' <param name="target">対象Menu</param>
		''' <remarks></remarks>
		Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)
			Dim _Name As String = ""
		End Sub

		''' <summary>
		''' ToolTip設定
		''' </summary>
		''' <param name="_parentName">親を識別する情報</param>
		''' <param name="target">対象コントロール</param>
		''' <remarks></remarks>
		Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)
			' Nothing happens without a ToolTip or for types outside the tooltip list. Otherwise
			' the text comes from key root.Name.ToolTip, and a missing entry sets the "_"-prefixed
			' key as the tip.
			Dim _applyToolTip As Boolean = True
			If _ToolTip Is Nothing Then _applyToolTip = False
			If _applyToolTip AndAlso myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
				Dim _fullResourceName As String = _parentName + "." + target.Name
				Dim _resourceNameToolTip As String = _fullResourceName + ".ToolTip"
				Dim _resourceString As String = GetResource(_resourceNameToolTip)
				_ToolTip.SetToolTip(target, _resourceString)
				' NumericUpDown is built from inner child controls that receive the mouse, so each
				' one gets the same tip; otherwise hovering over the edit area would show nothing.
				If target.GetType.FullName.Equals("System.Windows.Forms.NumericUpDown") Then
					For Each _ctrl As Control In target.Controls
						_ToolTip.SetToolTip(_ctrl, _resourceString)
					Next
				End If
			End If
		End Sub

		''' <summary>
		''' ListView ColumnHeader リソース設定
		''' </summary>
		''' <param name="parentName">設定対象コレクション名</param>
		''' <param name="_ListView">設定対象ListView</param>
		''' <remarks></remarks>
		Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)
			Dim _Name As String
			With _ListView
				For i As Integer = 0 To .Columns.Count - 1
					' Column keys are zero-based per column, e.g. list lvData under "Ns.Form1"
					' reads "Ns.Form1.lvData.Col0", "Ns.Form1.lvData.Col1".
					_Name = parentName + "." + _ListView.Name + ".Col" + i.ToString
					.Columns(i).Text = GetResource(_Name)
					_Name = ""
				Next
			End With
		End Sub

		''' <summary>
		''' リソースを取得
		''' </summary>
		''' <param name="strResourceCode"></param>
		''' <returns></returns>
#Region "リソースを取得"
		''' <summary>
		''' Central lookup used by every other method. Resources are read through
		''' My.Resources.ResourceManager using the key with dots replaced by underscores, e.g.
		''' "A.B.c" is read as "A_B_c".
		''' </summary>
		Public Overloads Shared Function GetResource(ByVal strResourceCode As String) As String
			Dim sResult As String
			Try
				' リソースのネームスペース名には"."記号が使えないので"_"に変換する
				Dim rs As String = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
				' Strings.Trim(Nothing) returns "", so a missing key, an empty entry and a
				' whitespace-only entry all give "_" plus the original dotted key, e.g. "_A.B.c".
				If "".Equals(Trim(rs)) Then
					sResult = "_" + strResourceCode
				Else
					sResult = rs
				End If
			Catch ex As Exception
				sResult = "_" + strResourceCode
			End Try
			Return sResult
		End Function

		''' <summary>
		''' リソースを取得
		''' </summary>
		''' <param name="_form"></param>
		''' <param name="_MenuName"></param>
		''' <returns></returns>
		Public Overloads Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String
			Dim _name As String = _form.GetType.FullName
			Dim _resourceCode As String = String.Concat(_name, ".", _MenuName)
			Dim _return As String = GetResource(_resourceCode)
			Return _return
		End Function

		''' <summary>
		''' リソースを取得
		''' </summary>
		''' <param name="_MessageId"></param>
		''' <returns></returns>
		Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
			Dim _ret As String
			' Five-digit IDs are used as keys as they are; any other ID is prefixed with
			' DEFAULT_NAMESPACE. For example, "12345" stays "12345".
			If IsV1ResourceID(_MessageId) Then
				_ret = _MessageId
			Else
				_ret = DEFAULT_NAMESPACE & _MessageId
			End If

			Return GetResource(_ret)
		End Function

		''' <summary>
		''' リソースを取得
		''' </summary>
		''' <param name="_MessageId"></param>
		''' <returns></returns>
		Public Shared Function GetResourceGuiMessage(ByVal _MessageId As String) As String
			Dim _ret As String
			' Same rule as GetResourceMessage(String), but non-numeric IDs are placed under the
			' library's GUI namespace.
			If IsV1ResourceID(_MessageId) Then
				_ret = _MessageId
			Else
				_ret = "DRADEVIO.bt.psa.v4.Library.RTUAFileLib.GUI." & _MessageId
			End If

			Return GetResource(_ret)
		End Function

		''' <summary>
		''' リソースを取得
		''' </summary>
		''' <param name="_Sender"></param>
		''' <param name="_MessageId"></param>
		''' <returns></returns>
		Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
			' Keys are the sender's type full name plus ".Message." plus the ID. A String argument
			' binds to the (String, String) overload instead of this one.
			Dim _name As String = _Sender.GetType.FullName
			Dim _resourceCode As String = String.Concat(_name, ".Message.", _MessageId)
			Dim _ret As String = GetResource(_resourceCode)
			Return _ret
		End Function

		''' <summary>
		''' リソースを取得
		''' </summary>
		''' <param name="baseNameSpace">名前空間</param>
		''' <param name="_MessageId">メッセージID</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
			Dim _resourceCode As String
			' A Nothing or empty namespace falls back to the library's Message namespace;
			' otherwise the key is baseNameSpace plus ".Message." plus the ID.
			If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
				_resourceCode = "DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Message." & _MessageId
			Else
				_resourceCode = baseNameSpace & ".Message." & _MessageId
			End If
			Return GetResource(_resourceCode)
		End Function

		''' <summary>
		''' リソースを取得(通訳用)
		''' </summary>
		''' <param name="objCultureInfo">カルチャー情報</param>
		''' <param name="strResourceCode">リソースコード</param>
		''' <returns></returns>
		Private Overloads Shared Function GetResourceTran(ByVal objCultureInfo As CultureInfo, ByVal strResourceCode As String) As String
			' Returns whatever GetResource gives, which is already the "_"-prefixed key on
			' failure.
			Try
				Return GetResource(strResourceCode)
			Catch ex As MissingManifestResourceException
				Return ""
			End Try
		End Function

#End Region

		''' <summary>
		''' The list items must expose public properties named DisplayMember and ValueMember; the
		''' list becomes the DataSource directly.
		''' </summary>
		Public Shared Sub setComboBoxItem(ByVal target As System.Windows.Forms.ListControl, ByVal itemList As ArrayList)
			target.DataSource = itemList
			target.DisplayMember = "DisplayMember"
			target.ValueMember = "ValueMember"
		End Sub

		Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
			' The array has maxIndex + 1 entries, one per column from Col0 to ColmaxIndex under
			' the fixed prefix plus fullName. For example, maxIndex 2 yields three titles.
			Dim result(maxIndex) As String
			For i As Integer = 0 To maxIndex
				Dim resourceName = "DRADEVIO.bt.psa.v2." + fullName + ".Col" + i.ToString
				result(i) = GetResource(resourceName)
			Next
			Return result
		End Function

#End Region

		''' <summary>
		''' Builds a control's text key. The key that is finally looked up is sRootNamespace plus
		''' "." plus the control's Name.
		''' </summary>
		Private Overloads Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
			Dim _resourceName As String
			If IsV1ResourceID(target.Tag) Then
				_resourceName = Convert.ToString(target.Tag).Trim
			Else
				_resourceName = sRootNamespace + "." + target.Name
			End If
			_resourceName = sRootNamespace + "." + target.Name
			Dim _ret As String = GetResource(_resourceName)
			Return _ret
		End Function

		Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
			If tag Is Nothing Then Return False
			Dim s As String = Convert.ToString(tag).Trim
			' After trimming, the value must be exactly five characters. Because the pattern needs
			' five digits in a row, a match means the whole string is digits: " 01234 " is True,
			' "0123a" is False.
			If s.Length <> 5 Then Return False
			If Regex.IsMatch(s, "[0-9][0-9][0-9][0-9][0-9]") Then Return True
			Return False
		End Function

		''' <summary>
		''' 名前空間を正規化する(使用できない記号を除去する)
		''' </summary>
		''' <param name="target">正規化前の名前空間</param>
		''' <returns>正規化後の名前空間</returns>
		''' <remarks>"."を"_"に変換する</remarks>
		Private Shared Function getNormalizedNamespace(ByVal target As String) As String
			' Nothing gives "", which GetResource then treats as a missing key.
			If target Is Nothing Then
				Return ""
			End If
			Return target.Replace(".", "_")
		End Function

	End Class
End Namespace
