' Base for the library's fixed-size dialogs. The constructor builds the designer controls and then
' forces dialog-style window settings, and subclasses call myFormResourceSetting to load the
' title, control captions and tooltips from resources. Each resource key starts with the runtime
' type name of the form, so every derived dialog gets its own set of strings from the same loader.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility

Namespace GUI.Base
	Friend Class FDialog

#Region " フィールド定義 "

		''' <summary> Namespace </summary>
		Private myNamespace As String = Me.GetType.ToString()
		''' <summary> ResourceManager </summary>
		Private myResourceLoader As New ResourceLoader(System.Reflection.Assembly.GetExecutingAssembly, "")

#End Region

#Region " コンストラクタ "

		Public Sub New()
			' InitializeComponent runs before myInit, so the window settings below override
			' whatever the designer set.
			MyBase.New()
			'この呼び出しは、Windows フォーム デザイナで必要です。
			InitializeComponent()

			'InitializeComponent() 呼び出しの後で初期化を追加します
			myInit()
		End Sub

#End Region

#Region " 初期化用内部メソッド "

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' 初期化processing
		''' </summary>
		''' <remarks>Designerで設定できないプロパティを設定する</remarks>
		''' -----------------------------------------------------------------------------
		Private Sub myInit()

			With Me
				.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
				.ShowInTaskbar = False
				.MinimizeBox = False
				.MaximizeBox = False
				.ControlBox = True
				' KeyPreview lets the form receive key events before the focused control does.
				.KeyPreview = True
				.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
			End With
		End Sub

#End Region

#Region " 内部メソッド "


#Region " Resource "
		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Get Resource
		''' </summary>
		''' <param name="intResourceNumber">Resource Number of ResourceManager</param>
		''' <returns>Resourceに書かれたString</returns>
		''' <remarks></remarks>
		''' -----------------------------------------------------------------------------
		Protected Function myGetResource(ByVal intResourceNumber As Integer) As String

			' The key is the form type name plus a number, passed to the loader's numeric
			' overload.
			Return myResourceLoader.GetString(myNamespace, intResourceNumber)

		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Resource埋め込み
		''' </summary>
		''' <param name="objToolTip">Dialog Usage ToolTip</param>
		''' <remarks></remarks>
		''' -----------------------------------------------------------------------------
		Protected Sub myFormResourceSetting(ByVal objToolTip As System.Windows.Forms.ToolTip)
			' ToolTipの設定
			objToolTip.AutoPopDelay = 5000
			' Delays are in milliseconds: a tip appears after 1 s, stays 5 s, and reappears after
			' 0.5 s when the pointer moves between controls.
			objToolTip.InitialDelay = 1000
			objToolTip.ReshowDelay = 500
			objToolTip.ShowAlways = True

			' The window title uses the bare type name as its key.
			Me.Text = myResourceLoader.GetString(myNamespace)

			ResourceSetting(Me.Controls, objToolTip)

		End Sub

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' コンテキストメニューのリソース埋め込み
		''' </summary>
		''' <param name="objContextMenu">The ContextMenu</param>
		''' <param name="strContextMenuText">The Name of ContextMenu </param>
		''' <remarks></remarks>
		''' -----------------------------------------------------------------------------
		Protected Sub myContextMenuResourceSetting(ByVal objContextMenu As System.Windows.Forms.ContextMenu, ByVal strContextMenuText As String)

			Dim objMenuItem As System.Windows.Forms.MenuItem
			For Each objMenuItem In objContextMenu.MenuItems
				' Only the menu's direct items are covered, each keyed by type name, menu name and
				' its index padded to five digits, so index 3 gives "<type>.<menu>.00003".
				objMenuItem.Text = myResourceLoader.GetString(myNamespace & "." & strContextMenuText & "." & objMenuItem.Index.ToString.PadLeft(5, "0"c))
			Next

		End Sub

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Resource配置メソッドOverload
		''' </summary>
		''' <param name="objControlCollection">コントロールのCollection</param>
		''' <param name="objToolTip">Dialog Usage ToolTip</param>
		''' <remarks></remarks>
		''' -----------------------------------------------------------------------------
		Private Overloads Sub ResourceSetting(ByVal objControlCollection As System.Windows.Forms.Control.ControlCollection, _
												ByVal objToolTip As System.Windows.Forms.ToolTip)

			Dim strToolTipText As String
			' Walks depth-first, handling each control and then recursing into its children, so
			' controls inside group boxes and panels are processed too.
			For Each objControl As System.Windows.Forms.Control In objControlCollection

				' Matches the exact runtime type name, so a subclass of Button or Label is not
				' recaptioned.
				Select Case objControl.GetType.ToString
					Case "System.Windows.Forms.GroupBox", "System.Windows.Forms.Label", "System.Windows.Forms.LinkLabel", _
						"System.Windows.Forms.Button", "System.Windows.Forms.CheckBox", "System.Windows.Forms.RadioButton"
						' A name containing "_No" keeps its designer text, and any other gets its
						' text from "<type>.<name>".
						If objControl.Name.LastIndexOf("_No") < 0 Then
							objControl.Text = myResourceLoader.GetString(myNamespace & "." & objControl.Name)
						End If

						' Checked separately, so a "_AcsD" control gets "..." appended even when
						' its text was not reloaded.
						If objControl.Name.LastIndexOf("_AcsD") > -1 Then
							' 参照用Button
							objControl.Text &= "..."
						End If
				End Select

				With objToolTip
					' トップレベルのコントロールにToolTip設定
					strToolTipText = .GetToolTip(objControl)
					' Only named controls that already carry a designer tooltip get one from
					' resources, under "<type>.<name>.ToolTip".
					If strToolTipText <> "" AndAlso objControl.Name <> "" Then
						.SetToolTip(objControl, myResourceLoader.GetString(myNamespace & "." & objControl.Name & ".ToolTip"))

						'NumericUpDownの場合は、子コントロールにもToolTip設定
						If objControl.GetType.ToString = "System.Windows.Forms.NumericUpDown" Then
							' The inner parts of a NumericUpDown get the same text, so the tip
							' shows wherever the pointer rests on it.
							For Each objChild As System.Windows.Forms.Control In objControl.Controls
								.SetToolTip(objChild, myResourceLoader.GetString(myNamespace & "." & objControl.Name & ".ToolTip"))
							Next
						End If
					End If
				End With

				'再帰
				ResourceSetting(objControl.Controls, objToolTip)

			Next

		End Sub
#End Region
#End Region

	End Class
End Namespace
