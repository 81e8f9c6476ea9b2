' Localizes WinForms screens and messages from the assembly's embedded "Resource" table. The
' SetResource overloads walk the control tree of a form or user control and build keys from the
' root type's full name plus a control name. They then write the strings they find into Text,
' tooltips and ListView headers. Every lookup goes through GetResource, which tries the current UI
' culture, falls back to en-US, and returns "_" plus the key when nothing is found. All state is
' shared and is set up once by the shared constructor, whose type-name lists decide which controls
' are touched.
Imports System.Text.RegularExpressions

Namespace Logger
  Public Class CResourceUtility

    Private Shared guiclassNames As ArrayList

    'リソースマネージャ
    Private Shared myResourceManager As Resources.ResourceManager _
                  = New Resources.ResourceManager("Resource", System.Reflection.Assembly.GetExecutingAssembly())

    'ユーザー指定Culture
    Private Shared myCultureInfo As System.Globalization.CultureInfo _
          = New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.Name)

    'デフォルトculture
    Private Shared myCultureInfoDefault As System.Globalization.CultureInfo _
            = New System.Globalization.CultureInfo("en-US")

    '有効bydefault
    Private Shared myDefault As Boolean

#Region "Constant"

    ' メッセージIDのデフォルト名前空間
    Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v3.SdkLibV31.Message."

    ' 命名規則に対して非対象デバイスを示すコントロール名接尾語
    Private Const NOT_TARGET_SUFFIX As String = "_No"

    ' ツールチップを設定する対象のデバイス
    Private Shared myToolTipTargetControlNameList As New ArrayList

    ' テキストを設定する対象の接尾語
    Private Shared mySetTextControlNameList As New ArrayList

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Shared Sub New()

      '''' 各種リソースクラスを列挙します.
      guiclassNames = New ArrayList()
      guiclassNames.Add("System.Windows.Forms.Form")
      guiclassNames.Add("System.Windows.Forms.UserControl")

      ' Controls are matched by exact type FullName, so a class derived from one of these types
      ' gets no tooltip unless its own full name is added here.
      With myToolTipTargetControlNameList
        .Add("System.Windows.Forms.TextBox")
        .Add("System.Windows.Forms.Button")
        .Add("System.Windows.Forms.CheckBox")
        .Add("System.Windows.Forms.RadioButton")
        .Add("System.Windows.Forms.ComboBox")
        .Add("System.Windows.Forms.TabPage")
      End With

      ' Only controls whose exact type is listed here have their Text replaced. GroupBox and Label
      ' appear only in this list, so they get text but never a tooltip, while TextBox and ComboBox
      ' get only a tooltip.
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

#End Region

#Region "Resource処理"

#Region "フォーム単位指定"

    ''' <summary>
    ''' Resourceを設定する
    ''' </summary>
    ''' <param name="_form">フォーム</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub SetResource(ByVal _form As Form, _
                                            Optional ByVal _ToolTip As ToolTip = Nothing, _
                                            Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)

      '''' フォーム名をルートにします.
      Dim sRootName As String = _form.GetType().FullName

      '''' リソースからタイトルを取得します.
      _form.Text = CResourceUtility.GetResource(sRootName)

      '''' リソースからメニューアイテムタイトルを取得します.
      Dim sParentName As String
      ' Reflects over the form's public properties. Each one typed exactly MenuItem gets its Text
      ' from the key root + "." + property name, e.g. "Ns.FMain.mnuFile". The property must return
      ' an item, since the cast result is dereferenced.
      Dim menuProperty As System.Reflection.PropertyInfo() = _form.GetType().GetProperties()
      For i As Integer = 0 To menuProperty.Length - 1
        If menuProperty(i).PropertyType Is GetType(MenuItem) Then
          sParentName = menuProperty(i).Name
          CType(menuProperty(i).GetValue(_form, Nothing), MenuItem).Text _
              = CResourceUtility.GetResource(sRootName + "." + sParentName)
        End If
      Next i

      '''' コントロール上のリソースからテキストを読み込む
      Dim targetControl As Control
      Dim sFieldId As String = ""
      ' Only direct children are visited here. Deeper levels are reached through the
      ' ControlCollection overload, which keeps the form's name as the root, so a button btnOk
      ' inside a GroupBox on Ns.FMain still uses the key "Ns.FMain.btnOk".
      For Idx As Integer = 0 To _form.Controls.Count - 1

        targetControl = _form.Controls(Idx)

        ' A control whose name ends in "_No" keeps its designer text, but it still gets a tooltip
        ' and its children are still visited.
        If mySetTextControlNameList.Contains(targetControl.GetType().FullName) Then

          '非対象コントロール以外のコントロール設定をする
          If Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then

            targetControl.Text = CResourceUtility.GetResource(targetControl, sRootName)

          End If

        End If

        '指定されたコントロールのツールチップを設定する
        setResourceToolTip(sRootName, targetControl, _ToolTip)

        ' CONTROL META DATA ---------------------------------------------
        If targetControl.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
          ' ListView headers are filled instead of recursing, so controls nested inside a ListView
          ' are not visited.
          setResourceListView(sRootName, CType(targetControl, ListView))

        Else

          ' 子コントロール
          CResourceUtility.SetResource(sRootName, targetControl.Controls, _ToolTip)

        End If

        sFieldId = ""

      Next Idx

    End Sub

    ''' <summary>
    ''' Resourceを設定する
    ''' </summary>
    ''' <param name="_UserControl">フォーム</param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub SetResource(ByVal _UserControl As UserControl, _
                                            Optional ByVal _ToolTip As ToolTip = Nothing, _
                                            Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)

      '''' フォーム名をルートにします.
      Dim sRootName As String = _UserControl.GetType().FullName

      '''' コントロール上のリソースからテキストを読み込む
      Dim targetControl As Control
      Dim sFieldId As String = ""
      ' Same walk as the form overload, rooted at the user control's full type name. Unlike the
      ' form overload, the user control's own Text and its menu properties are left alone.
      For Idx As Integer = 0 To _UserControl.Controls.Count - 1

        targetControl = _UserControl.Controls(Idx)

        If mySetTextControlNameList.Contains(targetControl.GetType().FullName) Then

          '非対象コントロール以外のコントロール設定をする
          If Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then

            targetControl.Text = CResourceUtility.GetResource(targetControl, sRootName)

          End If

        End If

        '指定されたコントロールのツールチップを設定する
        setResourceToolTip(sRootName, targetControl, _ToolTip)

        ' CONTROL META DATA ---------------------------------------------
        If targetControl.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
          setResourceListView(sRootName, CType(targetControl, ListView))

        Else

          ' 子コントロール
          CResourceUtility.SetResource(sRootName, targetControl.Controls, _ToolTip)

        End If

        sFieldId = ""

      Next Idx

    End Sub

#End Region

    ''' <summary>
    ''' コントロール単位指定時
    ''' </summary>
    ''' <param name="_controls"></param>
    ''' <remarks></remarks>
    Public Overloads Shared Sub SetResource( _
        ByVal _RootName As String, _
        ByVal _controls As Control.ControlCollection, _
        ByVal _ToolTip As ToolTip)

      ' 開始検査.
      If _controls Is Nothing Then
        ' A Nothing collection ends this branch of the recursion quietly; an empty collection
        ' simply skips the loop.
        Exit Sub
      End If

      ' リソース設定.
      Dim targetControl As Control
      Dim sFieldId As String

      For Idx As Integer = 0 To _controls.Count - 1

        targetControl = _controls(Idx)

        If mySetTextControlNameList.Contains(targetControl.GetType().FullName) Then

          '非対象コントロール以外のコントロール設定をする
          If Not targetControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then

            targetControl.Text = CResourceUtility.GetResource(targetControl, _RootName)

          End If

        End If

        ' 指定されたコントロールのツールチップを設定する
        setResourceToolTip(_RootName, targetControl, _ToolTip)

        ' CONTROL META DATA ---------------------------------------------
        If targetControl.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
          setResourceListView(_RootName, CType(targetControl, ListView))

        Else

          ' 子コントロール
          SetResource(_RootName, targetControl.Controls, _ToolTip)

        End If

        sFieldId = ""

      Next Idx

    End Sub

    ''' <summary>
    ''' メニューアイテムのテキストを設定します.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub setResourceMenuItem( _
        ByVal _parentName As String, _
        ByVal target As System.Windows.Forms.MenuItem, _
        ByVal _ToolTip As ToolTip)
      Dim dummy As String = ""
    End Sub

    ''' <summary>
    ''' コントロールのツールチップを設定します.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub setResourceToolTip( _
        ByVal _parentName As String, _
        ByVal target As System.Windows.Forms.Control, _
        ByVal _ToolTip As ToolTip)

      ' ツールチップオブジェクトが存在しない場合は何もしません.
      Dim isToolTip As Boolean = True
      ' Passing no ToolTip turns off tooltip assignment for the whole walk, because the same
      ' argument is handed down at every level of recursion.
      If _ToolTip Is Nothing Then
        isToolTip = False
      End If

      ' ツールチップを設定します.
      If isToolTip AndAlso _
        myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
        ' Key example: root "Ns.FMain" and control "txtIp" give "Ns.FMain.txtIp.ToolTip".
        Dim ctrlName As String = _parentName + "." + target.Name
        Dim resourceId As String = ctrlName + ".ToolTip"
        ' The key is root, control name and ".ToolTip". A missing entry leaves the tooltip empty.
        Dim toolTipText As String = GetResource(resourceId)
        ' GetResource marks a miss with a leading "_", and this check clears it. It also blanks a
        ' real entry whose text starts with an underscore.
        If toolTipText.StartsWith("_") Then toolTipText = ""
        _ToolTip.SetToolTip(target, toolTipText)

      End If

    End Sub

    ''' <summary>
    ''' リストビューのヘッダーにリソースを設定します.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub setResourceListView(ByVal parentName As String, _
        ByVal _ListView As ListView)

      ' ヘッダーにリソースを設定します.
      Dim resourceId As String
      With _ListView
        For i As Integer = 0 To .Columns.Count - 1
          ' Header keys are the root, the list name and ".Col" plus the zero-based column index,
          ' e.g. "Ns.FMain.lvList.Col2" for the third column. A missing key shows in the header as
          ' "_Ns.FMain.lvList.Col2".
          resourceId = parentName + "." + _ListView.Name + ".Col" + i.ToString
          .Columns(i).Text = GetResource(resourceId)
          resourceId = ""
        Next i
      End With

    End Sub

    ''' <summary>
    ''' リソース文字列を取得
    ''' </summary>
    ''' <param name="strResourceCode">リソースコード</param>
    ''' <returns>リソース文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetResource(ByVal strResourceCode As String) As String

      Dim strResult As String

      ' With myDefault False, the user's UI culture is tried first and en-US only when that yields
      ' an empty result; otherwise en-US is used directly.
      If myDefault = False Then
        strResult = GetResourceTran(myCultureInfo, strResourceCode)
        'なければデフォルトに戻す
        If strResult = "" Then
          strResult = GetResourceTran(myCultureInfoDefault, strResourceCode)
        End If
      Else
        strResult = GetResourceTran(myCultureInfoDefault, strResourceCode)
      End If

      ' Trim treats Nothing as "", so a missing or whitespace-only string becomes "_" plus the
      ' key, e.g. "_Ns.FMain.btnOk". Callers therefore never receive Nothing.
      If "".Equals(Trim(strResult)) Then
        strResult = "_" + strResourceCode
      End If

      Return strResult

    End Function

    'メニュー専用
    Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String
      Dim sFullID As String
      ' Uses the same key form as the menu pass in SetResource, form full name + "." + name. The
      ' two agree when the name equals the menu property's name.
      Dim RootName = _form.GetType().FullName
      sFullID = RootName + "." + _MenuName
      Return GetResource(sFullID)
    End Function

    Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String

      Dim resourceId As String
      ' A five-digit id is used as the full key. Any other id is prefixed, e.g. "E001" becomes
      ' "DRADEVIO.bt.psa.v3.SdkLibV31.Message.E001".
      If CResourceUtility.IsV1ResourceID(_MessageId) = True Then
        resourceId = _MessageId
      Else
        resourceId = DEFAULT_NAMESPACE + _MessageId

      End If

      Dim Message As String = CResourceUtility.GetResource(resourceId)
      Return Message
    End Function

    Public Shared Function GetResourceMessage(ByVal _Sender As Object, _
                                              ByVal _MessageId As String) As String
      Dim sFullID As String
      ' The key is the sender's runtime type full name + ".Message." + id. A String first argument
      ' binds to the namespace overload below instead, because that overload is the closer match.
      Dim RootName = _Sender.GetType().FullName
      sFullID = RootName + ".Message." + _MessageId
      Return GetResource(sFullID)
    End Function

    Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, _
                                              ByVal _MessageId As String) As String
      Dim sFullID As String
      ' Nothing or "" selects a fixed prefix. Otherwise the key is baseNameSpace + ".Message." +
      ' id, e.g. "Ns.X" and "E01" give "Ns.X.Message.E01".
      If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
        sFullID = "DRADEVIO.bt.psa.v3.SdkLibV31.Message.Message." + _MessageId
      Else
        sFullID = baseNameSpace + ".Message." + _MessageId
      End If

      Return GetResource(sFullID)
    End Function

#End Region

#Region "リソース取得時関数"

    '通常の取得
    Private Shared Function GetResourceTran(ByVal objCultureInfo As System.Globalization.CultureInfo, _
                                               ByVal strResourceCode As String) As String

      Dim strRet As String
      Try
        ' MissingManifestResourceException, raised when no "Resource" table is found, is turned
        ' into "" so that GetResource falls back. Any other exception propagates.
        strRet = myResourceManager.GetString(strResourceCode, objCultureInfo)
      Catch ex As System.Resources.MissingManifestResourceException
        strRet = ""
      End Try
      Return strRet

    End Function

#End Region

#Region "UI,IF設定関数"

    Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)

      ' Each ArrayList item must expose public DisplayMember and ValueMember properties, because
      ' the binding looks them up by these names.
      target.DataSource = itemList
      target.DisplayMember = "DisplayMember"
      target.ValueMember = "ValueMember"

    End Sub

    Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()

      ' The array holds maxIndex + 1 titles, e.g. maxIndex 3 gives Col0 to Col3. Keys carry the
      ' "DRADEVIO.bt.psa.v2." prefix.
      Dim titles(maxIndex) As String

      For i As Integer = 0 To maxIndex
        Dim resourceId As String = _
            "DRADEVIO.bt.psa.v2." + fullName + ".Col" + i.ToString
        titles(i) = GetResource(resourceId)
      Next i

      Return titles

    End Function

#End Region

#Region "コントロールTag取得"

    ''' <summary>
    ''' コントロールのリソースを取得します.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Function GetResource(ByVal target As Control, _
          ByVal sRootNamespace As String) As String

      Dim s1 As String
      If IsV1ResourceID(target.Tag) Then
        s1 = Convert.ToString(target.Tag).Trim()
      Else
        s1 = sRootNamespace & "." & target.Name
      End If

      ' The lookup key is the root name, a dot and the control name, e.g. "Ns.FMain" and "btnOk"
      ' give "Ns.FMain.btnOk".
      s1 = sRootNamespace & "." & target.Name

      Dim sStr As String = GetResource(s1)

      Return sStr

    End Function


    Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean

      If tag Is Nothing Then
        Return False
      End If

      Dim s1 As String = Convert.ToString(tag).Trim()
      ' Whitespace is trimmed first, so " 01234 " passes. The length check together with the
      ' five-digit pattern accepts only strings made entirely of five ASCII digits, so "E0001" and
      ' "123456" both return False.
      If (s1.Length <> 5) Then
        Return False
      End If

      If Regex.IsMatch(s1, "[0-9][0-9][0-9][0-9][0-9]") Then
        Return True
      End If

      Return False

    End Function

#End Region

  End Class

End Namespace
