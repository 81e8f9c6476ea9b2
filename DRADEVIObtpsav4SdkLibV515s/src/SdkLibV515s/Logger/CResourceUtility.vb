' Looks up display strings in My.Resources and writes them to forms, user controls, nested
' controls, menu-item properties, list view columns and tooltips. Every lookup passes through
' GetResource, which replaces dots with underscores in the key and returns "_" plus the key when
' no non-blank entry exists. Keys are built from the root type's full name and a control name, or
' taken directly from a five-digit Tag or message ID. The Form and UserControl overloads of
' SetResource handle direct children and then recurse through the string-root overload, which
' carries one root to every depth.
Imports System.Reflection
Imports System.Text.RegularExpressions

Namespace SdkLibV515s.Logger
  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''     まだ特に使用はしていない
  ''' </summary>
  ''' <remarks>
  ''' Note!!
  ''' 　基本構造的に問題があるため使用を停止
  ''' </remarks>
  ''' --------------------------------------------------------------------------------
  Public Class CResourceUtility
    'bool退避用
    Private Shared guiclassNames As ArrayList
    Private Shared myDefault As Boolean
    ''' <summary>
    ''' Tooltip targets are matched by exact full type name, so a subclass of TextBox, for example,
    ''' is not in the list and gets no tooltip.
    ''' </summary>
    Private Shared myToolTipTargetControlNameList As New ArrayList
    ''' <summary>
    ''' Controls whose Text is replaced, matched the same exact way, so derived types keep their
    ''' designer text.
    ''' </summary>
    Private Shared mySetTextControlNameList As New ArrayList

    '''<summary>
    '''名前空間で使用する共通オブジェクト
    '''</summary>
    Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV515s.Message."
    ''' <summary>
    ''' A control whose Name ends with this suffix, such as "lblTitle_No", keeps its own Text,
    ''' though it can still get a tooltip and its children are still visited.
    ''' </summary>
    Private Const NOT_TARGET_SUFFIX As String = "_No"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     コンストラクタ 
    ''' </summary>
    ''' --------------------------------------------------------------------------------
    Shared Sub New()
      guiclassNames = New ArrayList()
      guiclassNames.Add("System.Windows.Forms.Form")
      guiclassNames.Add("System.Windows.Forms.UserControl")


      ' The shared constructor fills these lists before any shared member of the class is first
      ' used.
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

#Region "画面上の対象リソースをSet(今は表示するだけ)"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     対象リソースをSetします
    ''' </summary>
    ''' <param name="_form">対象フォームコントロール</param>
    ''' <param name="_ToolTip">該当するツールチップ</param>
    ''' <param name="_Menu">該当するメニュー</param>
    ''' --------------------------------------------------------------------------------
    Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
      '▼▼ 対象は ルート名 と "ControlName.修飾子"
      Dim rootName As String = _form.GetType().FullName

      '修飾子抽出用
      Dim tmp, tmpMenu As String
      Dim targetControl As Control

      'Form Titleの設定
      _form.Text = GetResource(rootName)

      '▼▼ Formの直系の配下のControlのResを取得設定する
      Dim members As PropertyInfo()
      ' Public properties of the concrete form type are scanned so that menu items exposed as
      ' properties get their text; each such property must hold an item, or the Text assignment
      ' fails.
      Dim propertyInfoSelf As Type = _form.GetType()
      members = propertyInfoSelf.GetProperties()

      'mainmenuの設定
      Dim i As Integer, j As Integer
      'example  CheckAdminStateForm.popUpMenu1.Etc
      For i = 0 To members.Length - 1
        If members(i).PropertyType Is GetType(System.Windows.Forms.MenuItem) Then
          'メニュー
          tmpMenu = members(i).Name 'Value
          ' The key is the form's full type name, a dot and the property name; the form title uses
          ' the bare type name.
          CType(members(i).GetValue(_form, Nothing), MenuItem).Text = _
              GetResource(rootName & "." & tmpMenu)
        End If
      Next

      '▼▼ ControlにエントリーされているStringResourceをToolTip/Textまで設定する。
      For j = 0 To (_form.Controls.Count - 1)
        'get target name 
        targetControl = _form.Controls.Item(j)

        'window Text
        If mySetTextControlNameList.Contains(targetControl.GetType().FullName()) AndAlso _
            Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
          ' The key comes from GetResource(Control, String): a five-digit Tag if there is one,
          ' otherwise the root plus the control name.
          targetControl.Text = GetResource(targetControl, rootName)
        End If

        '該当するToolTip対象の場合 
        setResourceToolTip(rootName, targetControl, _ToolTip)

        '▼▼リストビューの場合 
        If targetControl.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
          ' A ListView gets its column headers set, and its child controls are not visited.
          setResourceListView(rootName, CType(targetControl, ListView))
        Else

          '（再帰的）次のControlへ 
          SetResource(rootName, targetControl.Controls, _ToolTip)

        End If

        '開放 
        tmp = ""

      Next j

    End Sub
#End Region

#Region "画面上の対象リソースをActivate時にSet"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     対象リソースをSetします
    ''' </summary>
    ''' <param name="_UserControl">対象UserControlコントロール</param>
    ''' <param name="_ToolTip">該当するツールチップ</param>
    ''' <param name="_Menu">該当するメニュー</param>
    ''' --------------------------------------------------------------------------------
    Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
      '▼▼ 対象は ルート名 と "ControlName.修飾子"
      Dim rootName As String = _UserControl.GetType().FullName
      '開放用
      Dim tmp As String

      '▼▼ ControlにエントリーされているStringResourceをToolTip/Textまで設定する。
      Dim i As Integer
      Dim targetControl As Control

      ' Same walk as the Form overload, but a user control gets no title and no menu scan.
      For i = 0 To (_UserControl.Controls.Count - 1)
        'get target name 
        targetControl = _UserControl.Controls.Item(i)

        'window Text
        If mySetTextControlNameList.Contains(targetControl.GetType().FullName()) AndAlso _
            Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
          targetControl.Text = GetResource(targetControl, rootName)
        End If

        '該当するToolTip対象の場合 
        setResourceToolTip(rootName, targetControl, _ToolTip)

        '▼▼リストビューの場合 
        If targetControl.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
          setResourceListView(rootName, CType(targetControl, ListView))
        Else

          '（再帰的）次のControlへ
          SetResource(rootName, targetControl.Controls, _ToolTip)

        End If

        '開放 
        tmp = ""

      Next i


    End Sub
#End Region

#Region "再帰的にリソースをSet"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     対象リソースをSetします
    ''' </summary>
    ''' <param name="_RootName">参照ルート</param>
    ''' <param name="_controls">対象コントロール</param>
    ''' <param name="_ToolTip">該当するツールチップ</param>
    ''' --------------------------------------------------------------------------------
    Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)

      ' Stops the recursion if a collection is Nothing.
      If _controls Is Nothing Then Exit Sub

      '▼▼再帰的にリソースをSet
      Dim i As Integer
      Dim targetControl As Control
      Dim tmp As String
      '▼▼ ControlにエントリーされているStringResourceをToolTip/Textまで設定する。

      For i = 0 To (_controls.Count - 1)
        'get target name 
        targetControl = _controls.Item(i)

        'window Text
        If mySetTextControlNameList.Contains(targetControl.GetType().FullName()) AndAlso _
            Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
          ' Nested controls use the top form's or user control's root, not their container's name,
          ' so keys are "Root.ControlName" at any depth; two nested controls with the same Name
          ' share one key.
          targetControl.Text = GetResource(targetControl, _RootName)
        End If

        '該当するToolTip対象の場合 
        setResourceToolTip(_RootName, targetControl, _ToolTip)

        '▼▼リストビューの場合 
        If targetControl.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
          setResourceListView(_RootName, CType(targetControl, ListView))
        Else

          '（再帰的）次のControlへ 
          SetResource(_RootName, targetControl.Controls, _ToolTip)

        End If

        '開放 
        tmp = ""

      Next i

    End Sub
#End Region

#Region "メニュー|リソースをSet"
    Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)
      Dim tmpKey As String = ""


    End Sub
#End Region

#Region "ToolTip|リソースをSet"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     ToolTipをSetします
    ''' </summary>
    ''' <param name="_parentName">親グループ名</param>
    ''' <param name="target">対象コントロール</param>
    ''' <param name="_ToolTip">ToolTip</param>
    ''' --------------------------------------------------------------------------------
    Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)

      Dim withToolTip As Boolean = True

      ' Without a ToolTip object, no tooltip is touched.
      If _ToolTip Is Nothing Then
        withToolTip = False
      End If

      If withToolTip AndAlso _
             myToolTipTargetControlNameList.Contains(target.GetType().FullName()) Then
        'get basename
        Dim baseName As String = _parentName & "." & target.Name
        ' Example: root "A.B.MyForm" and TextBox "txtIp" give the key "A.B.MyForm.txtIp.ToolTip".
        ' A missing entry leaves the tooltip empty.
        Dim tipKey As String = baseName & ".ToolTip"
        Dim toolTipText As String = GetResource(tipKey)
        ' The test is on the "_" marker that GetResource adds for a missing key, so a real tooltip
        ' text that starts with "_" is blanked as well.
        If toolTipText.StartsWith("_") Then toolTipText = ""
        ' Runs for every matching control, so any earlier tooltip on it is overwritten.
        _ToolTip.SetToolTip(target, toolTipText)

      End If

    End Sub
#End Region

#Region "ListView|リソースをSet"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     ListViewのヘッダーをSetします。
    ''' </summary>
    ''' <param name="parentName">親グループ名</param>
    ''' <param name="_ListView">対象ListViewコントロール</param>
    ''' --------------------------------------------------------------------------------
    Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)
      'get list column
      Dim baseName As String, i As Integer

      With _ListView

        For i = 0 To (.Columns.Count - 1)
          ' Columns are keyed by position: root "A.MyForm", list "lvDevices" and column 2 give
          ' "A.MyForm.lvDevices.Col2".
          baseName = parentName & "." & _ListView.Name & ".Col" & i.ToString
          .Columns.Item(i).Text = GetResource(baseName)
          baseName = ""

        Next i

      End With
    End Sub
#End Region

#Region "対象コードのResource文字列を返す"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     対象コードのResource文字列を返します
    ''' </summary>
    ''' <param name="strResourceCode">対象Key</param>
    ''' <returns>対象String</returns>
    ''' --------------------------------------------------------------------------------
    Public Overloads Shared Function GetResource(ByVal strResourceCode As String) As String
      ' The key is looked up with dots replaced by underscores, so "A.B.C" is found as "A_B_C".
      ' GetString gives Nothing for an unknown key, and VB's Trim turns Nothing into "".
      Dim retval As String = My.Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))

      'NONE措置
      If "".Equals(Trim(retval)) Then
        ' Missing or blank entries return "_" plus the key as passed, dots included, such as
        ' "_A.B.C", so the missing key shows on screen; setResourceToolTip tests for this prefix.
        Return "_" & strResourceCode
      End If

      Return retval

    End Function
#End Region


#Region "メニュー FullPathを指定してRes. Getする"
    Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String

      'LastPositionを含め
      Dim rootName As String = _form.GetType.FullName
      ' Same key shape as the menu-property keys built by SetResource: the form's full type name,
      ' a dot and the menu name.
      Dim tmpPath As String = rootName & "." & _MenuName

      Return GetResource(tmpPath)

    End Function
#End Region

#Region "メッセージ FullPathを指定してRes. Getする"
    Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
      Dim tmpPath As String

      '旧 IDリソースの場合は、IDをそのままResourceとしてGetする 
      If IsV1ResourceID(_MessageId) Then
        tmpPath = _MessageId
      Else
        ' Any other ID is prefixed. Example: "E01" becomes
        ' "DRADEVIO.bt.psa.v4.SdkLibV515s.Message.E01".
        tmpPath = DEFAULT_NAMESPACE & _MessageId

      End If

      Return GetResource(tmpPath)

    End Function
#End Region

#Region "メッセージ FullPathを指定してRes. Getする"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' 下位互換用リソース取得処理をを使用するためのOverloads関数
    ''' </summary>
    ''' <param name="_Sender">送信オブジェクト</param>
    ''' <param name="_MessageId">メッセージID</param>
    ''' <returns>リソース</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String

      'LastPositionを含め
      Dim rootName As String = _Sender.GetType.FullName
      ' Example: sender type "A.FMain" and ID "E01" give "A.FMain.Message.E01".
      Dim tmpPath As String = rootName & ".Message." & _MessageId

      Return GetResource(tmpPath)

    End Function

    ''' <summary>
    ''' 下位互換用リソース取得処理をを使用するためのOverloads関数
    ''' </summary>
    Public Shared Function GetResourceMessage(baseNameSpace As String, _MessageId As String) As String
      Dim tmpPath As String

      ' A Nothing or empty namespace falls back to the fixed prefix ending in "Message.Message.";
      ' otherwise ".Message." is put between the namespace and the ID.
      If (baseNameSpace Is Nothing) OrElse (baseNameSpace.Equals("")) Then
        tmpPath = "DRADEVIO.bt.psa.v4.SdkLibV515s.Message.Message." & _MessageId
      Else
        'LastPositionを含め
        tmpPath = baseNameSpace & ".Message." & _MessageId
      End If

      Return GetResource(tmpPath)

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     対象コードのResource文字列を返します
    ''' </summary>
    ''' <param name="strResourceCode">対象Key</param>
    ''' <returns>対象String</returns>
    ''' --------------------------------------------------------------------------------
    Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
      Dim retval As String = ""

      Try

        ' Unlike GetResource, this returns "" when the resource file itself is missing and Nothing
        ' for an unknown key, with no "_" marker.
        retval = My.Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
      Catch ex As Resources.MissingManifestResourceException
        Return ""
      End Try

      Return retval

    End Function
#End Region

    '▼▼010▼▼
    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     コンボボックスに項目を設定する
    ''' </summary>
    ''' <param name="target">対象</param>
    ''' <param name="itemList">設定対象</param>
    ''' --------------------------------------------------------------------------------
    Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
      ' DataSource is set first; each list item must expose properties named DisplayMember and
      ' ValueMember for these bindings to resolve.
      target.DataSource = itemList
      target.DisplayMember = "DisplayMember"
      target.ValueMember = "ValueMember"
    End Sub
    '▲▲010▲▲
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     ListViewのヘッダーをSetします。
    ''' </summary>
    ''' <param name="fullName">ListViewのリソース名称</param>
    ''' <param name="maxIndex">ListViewに設定されている項目数；項目数-1が値となる 最大s</param>
    ''' --------------------------------------------------------------------------------
    Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
      ' maxIndex is the last index, so the array holds maxIndex + 1 titles; -1 gives an empty
      ' array.
      Dim retArray As String() = New String(maxIndex) {}

      Dim targetKey As String = ""
      For index As Integer = 0 To maxIndex
        ' The prefix here is the fixed "DRADEVIO.bt.psa.v2." and not the root name used by
        ' SetResource. The same ListView can therefore resolve to different keys through the two
        ' paths.
        targetKey = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & index.ToString()
        ' A missing column title comes back as "_" plus its key.
        retArray(index) = GetResource(targetKey)

      Next index

      Return retArray

    End Function

    'Overloads 用
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     対象リソース文字列を返します
    ''' </summary>
    ''' <param name="target">対象コントロール</param>
    ''' <param name="sRootNamespace">対象ROOTラベル</param>
    ''' <returns>リソース文字列</returns>
    ''' --------------------------------------------------------------------------------
    Private Overloads Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
      Dim baseName As String

      ' A five-digit Tag such as "01234" takes priority over the name-based key, so the control
      ' shows that ID's text.
      If IsV1ResourceID(target.Tag) Then
        baseName = Convert.ToString(target.Tag).Trim()

      Else
        baseName = sRootNamespace & "." & target.Name

      End If

      Dim value As String = GetResource(baseName)

      Return value

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     V1のリソース指定であるかを判定します
    ''' </summary>
    ''' <param name="tag">タグ文字列</param>
    ''' <returns>true:Ver1のresource  false:対象外</returns>
    ''' --------------------------------------------------------------------------------
    Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
      If tag Is Nothing Then Return False
      Dim v1SystemKey As String = Convert.ToString(tag).Trim()
      ' The trimmed length must be exactly five, so the unanchored pattern matches only when all
      ' five characters are digits: "12345" passes, while "1234a" and "123456" fail.
      If v1SystemKey.Length <> 5 Then Return False

      If Regex.IsMatch(v1SystemKey, "[0-9][0-9][0-9][0-9][0-9]") Then
        Return True
      End If

      Return False

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     リソースキーの"."を"_"に置き換えます
    ''' </summary>
    ''' <param name="target">対象キー</param>
    ''' <returns>置き換え後のキー</returns>
    ''' <remarks>
    '''  Note!! 基本構造的に問題？
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Private Shared Function getNormalizedNamespace(ByVal target As String) As String

      ' Nothing becomes "" instead of failing on Replace.
      If target Is Nothing Then
        Return ""
      Else
        Return target.Replace(".", "_")
      End If

    End Function


  End Class

End Namespace
