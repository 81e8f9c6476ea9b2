' Fills Windows Forms captions, tooltips, menu texts and list-view column headers from the
' project's string resources, and builds the resource IDs used for message lookups. Every ID is a
' dotted path rooted at a type's full name, such as "NS.FMain.btnOk". getNormalizedNamespace turns
' the dots into underscores to form the key passed to ResourceManager.GetString, and
' GetResource(String) turns a missing or blank entry into the ID prefixed with "_". The
' SetResource overloads walk a control tree recursively. They use the two shared type-name lists
' filled in the shared constructor to pick which controls get Text and which get a tooltip, and
' they hand each ListView to setResourceListView instead of descending into it.
Imports System.Text.RegularExpressions
Imports System.Reflection

Namespace SdkLibV55.Logger

    Public Class CResourceUtility
        '''<summary>
        ''' GUIクラスの継承元になる可能性のある型名のリスト
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared guiclassNames As ArrayList
        '''<summary>デフォルト値(ユーティリティクラスの設定に影響を与えないため)。</summary>
        Private Shared myDefault As Boolean
        ''' <summary>ToolTipクラスを使用する場合の変換テーブル/フィールドオブジェクトのクラス名を保持する</summary>
        ''' <remarks >のクラスにもText設定がされます</remarks>
        Private Shared myToolTipTargetControlNameList As New ArrayList
        ''' <summary>Textクラスを使用する場合の変換テーブル/フィールドオブジェクトのクラス名を保持する</summary>
        Private Shared mySetTextControlNameList As New ArrayList

        ''' <summary>
        ''' Shared New
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            '''<v1.0.4.0追加>
            'ResourceUtilityの前に処理されるため、クラス直下に記述した初期化処理が正しく行われません。
            'そのためここに初期化処理を詰め込んでいます。
            guiclassNames = New ArrayList
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")
            ' Entries are compared with GetType.FullName by exact string equality, so a class
            ' derived from TextBox or Button does not match and gets no tooltip.
            With myToolTipTargetControlNameList
                .Add("System.Windows.Forms.TextBox")
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.ComboBox")
                .Add("System.Windows.Forms.TabPage")
            End With
            ' Only controls whose exact type name is listed here get their Text replaced; the Form
            ' caption is set separately in SetResource(Form) without consulting this list.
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
        ''' <summary>リソース設定時にリソースIDのTextプロパティへの設定を除外するために使用する接尾語です。</summary>
        Private Const NOT_TARGET_SUFFIX As String = "_No"
        ''' <summary>
        ''' フォームコントロールに表示名称を設定する
        ''' </summary>
        ''' <param name="_form">対象Form</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, _
                                Optional ByVal _Menu As MainMenu = Nothing)

            Dim e_strNamespace As String
            '<format>Form名.{コントロール名|クラス名.コントロール名}</format>
            Dim e_ResourceID As String
            ' The form's full type name is the root of every key built below; a form class
            ' NS.FMain gives the caption ID "NS.FMain", looked up as key "NS_FMain".
            e_strNamespace = _form.GetType.FullName
            _form.Text = GetResource(e_strNamespace)

            '<v1.0.4.0追加>フォームに包含されているメニュー以外の、
            '個別メニュー(MenuItemクラス)のテキスト設定を行います。
            Dim dummyControl As Control
            '<リフレクション>Formのについてはリフレクションが必要。
            Dim myForm As System.Type = _form.GetType
            Dim al_FormProperties() As PropertyInfo
            ' Type.GetProperties with no binding flags returns public properties only, so a
            ' MenuItem reachable only through a private field is never retitled here.
            al_FormProperties = myForm.GetProperties
            '<リフレクション>フォームに存在するMenuItem型のプロパティ情報を短め要素に格納。
            Dim indexI As Integer
            Dim indexJ As Integer
            For indexI = 0 To al_FormProperties.Length - 1
                ' Exact type comparison: a property declared as a subclass of MenuItem, or as
                ' Object, is skipped.
                If al_FormProperties(indexI).PropertyType Is GetType(MenuItem) Then
                    e_ResourceID = al_FormProperties(indexI).Name

                    '<リフレクション>プロパティ情報の配列に格納されているプロパティ情報オブジェクト
                    'al_FormProperties(indexI)から値を取得し、メニュー項目オブジェクトへのキャストの後に、
                    '動的にText設定を行います。
                    Dim thisItem As MenuItem
                    ' The property's current value is read from this form instance, with no index
                    ' arguments.
                    thisItem = CType(al_FormProperties(indexI).GetValue(_form, Nothing), MenuItem)
                    ' A public property mnuFile on NS.FMain gives ID "NS.FMain.mnuFile", so menu
                    ' texts are keyed by property name rather than by any control Name.
                    thisItem.Text = GetResource(e_strNamespace & "." & e_ResourceID)
                End If
            Next
            '</v1.0.4.0追加>




            For indexJ = 0 To _form.Controls.Count - 1
                dummyControl = _form.Controls(indexJ)
                '#96 2013.08.07 Control.Textの設定方法の見直し
                'mySetTextControlNameListに含まれないコントロールはTextプロパティの設定をスキップする
                'Tagに_Noという文字列が含まれているかどうかをチェックし、含まれていたらTextプロパティの設定をスキップする（2013.02.27対応)
                If mySetTextControlNameList.Contains(dummyControl.GetType.FullName) AndAlso _
                         Not dummyControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    ' Reached only when the exact type name is in mySetTextControlNameList and the
                    ' Name does not end with "_No"; EndsWith is case-sensitive, so "btnOk_no"
                    ' still gets its Text set.
                    dummyControl.Text = GetResource(dummyControl, e_strNamespace)
                End If

                '2013.10.23 ツールチップは全てに設定可能にする。
                setResourceToolTip(e_strNamespace, dummyControl, _ToolTip)

                ' A ListView gets its column headers and its child controls are not visited; every
                ' other control is descended into with the form name as root, so container names
                ' never enter a key: btnOk inside GroupBox grp1 on NS.FMain is still
                ' "NS.FMain.btnOk".
                If dummyControl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(e_strNamespace, dummyControl)
                Else
                    SetResource(e_strNamespace, dummyControl.Controls, _ToolTip)
                End If

                e_ResourceID = ""
            Next

        End Sub
        ''' <summary>
        ''' UserControlコントロールに表示名称を設定する
        ''' </summary>
        ''' <param name="_UserControl">対象UserControl</param>
        ''' <remarks>#1254 2015.07.07</remarks>
        Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, _
                          Optional ByVal _Menu As MainMenu = Nothing)

            Dim e_strNamespace As String
            '<format>Form名.{コントロール名|クラス名.コントロール名}</format>
            Dim e_ResourceID As String

            ' The UserControl's full type name is the root for its children, but unlike the Form
            ' overload its own Text and any MenuItem properties are left untouched.
            e_strNamespace = _UserControl.GetType.FullName

            Dim dummyControl As Control

            ' Same per-control rules as SetResource(Form): listed type and no "_No" suffix for
            ' Text, tooltip for every control, ListView columns or recursion.
            For indexJ As Integer = 0 To _UserControl.Controls.Count - 1
                dummyControl = _UserControl.Controls(indexJ)

                If mySetTextControlNameList.Contains(dummyControl.GetType.FullName) AndAlso _
                         Not dummyControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    dummyControl.Text = GetResource(dummyControl, e_strNamespace)
                End If

                '2013.10.23 ツールチップは全てに設定可能にする。
                setResourceToolTip(e_strNamespace, dummyControl, _ToolTip)

                If dummyControl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(e_strNamespace, dummyControl)
                Else
                    SetResource(e_strNamespace, dummyControl.Controls, _ToolTip)
                End If

                e_ResourceID = ""
            Next

        End Sub
        ''' <summary>
        ''' コントロールコレクションのコントロールに表示名称を設定する
        ''' </summary>
        ''' <param name="_controls">Formコントロールコレクション</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, _
                                  ByVal _ToolTip As System.Windows.Forms.ToolTip)
            'ルートコントロールが継承元ControlクラスのNothingの場合、再帰処理終了
            If _controls Is Nothing Then Exit Sub
            Dim dummyControl As Control
            Dim e_ResourceID As String
            Dim indexJ As Integer
            ' An empty collection runs zero iterations, which ends the recursion at leaf controls.
            For indexJ = 0 To _controls.Count - 1
                dummyControl = CType(_controls(indexJ), Control)
                '#96 2013.08.07 Control.Textの設定方法の見直し
                'mySetTextControlNameListに含まれないコントロールはTextプロパティの設定をスキップする
                'Tagに_Noという文字列が含まれているかどうかをチェックし、含まれていたらTextプロパティの設定をスキップする（2013.02.27対応)
                If mySetTextControlNameList.Contains(dummyControl.GetType.FullName) AndAlso _
                    Not dummyControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    ' _RootName stays the same at every depth, so two controls with the same Name
                    ' in different containers resolve to the same ID and the same text.
                    dummyControl.Text = GetResource(dummyControl, _RootName)

                End If

                '2013.10.23 ツールチップは全てに設定可能にする。
                setResourceToolTip(_RootName, dummyControl, _ToolTip)

                If dummyControl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(_RootName, dummyControl)
                Else
                    ' Recursion depth follows the nesting depth of the control tree; each level
                    ' passes the unchanged root and tooltip on.
                    SetResource(_RootName, dummyControl.Controls, _ToolTip)
                End If

                e_ResourceID = ""
            Next


        End Sub
        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, _
                                               ByVal _ToolTip As System.Windows.Forms.ToolTip)
            Dim e_ResourceID As String = ""

        End Sub
        ''' <summary>
        ''' コントロールにツールチップテキストをセットする
        ''' </summary>
        ''' <param name="target">対象コントロール</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, _
                                              ByVal _ToolTip As System.Windows.Forms.ToolTip)
            ' The ID is the root, the control Name and ".ToolTip", e.g.
            ' "NS.FMain.txtHost.ToolTip". A missing entry leaves the tooltip empty.
            Dim e_ResourceID As String
            Dim e_Text As String
            Dim e_SetToolTip As Boolean = True
            If _ToolTip Is Nothing Then e_SetToolTip = False
            ' Nothing happens when no ToolTip was passed or the control's exact type is not in
            ' myToolTipTargetControlNameList.
            If e_SetToolTip AndAlso myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
                e_ResourceID = _parentName & "." & target.Name
                e_ResourceID = e_ResourceID & ".ToolTip"

                e_Text = GetResource(e_ResourceID)
                ' GetResource marks a missing entry by returning the ID with a leading "_"; any
                ' text starting with "_" is cleared here, including a stored resource that itself
                ' begins with an underscore.
                If e_Text.StartsWith("_") Then e_Text = ""
                '2013.02.14 ToolTip設定
                _ToolTip.SetToolTip(target, e_Text)
            End If
        End Sub
        ''' <summary>
        ''' リストビューコラムヘッダテキストをリソースからセットする
        ''' </summary>
        ''' <param name="_ListView">リストビュー</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As Control)
            'コントロール用
            Dim e_ResourceID As String
            Dim indexJ As Integer
            ' The caller sends only controls whose FullName is exactly
            ' "System.Windows.Forms.ListView", so this conversion always succeeds.
            With CType(_ListView, ListView)
                For indexJ = 0 To .Columns.Count - 1
                    ' Columns are numbered from zero: a ListView lvList with three columns on
                    ' NS.FMain gives "NS.FMain.lvList.Col0" to "NS.FMain.lvList.Col2".
                    e_ResourceID = parentName & "." & _ListView.Name & ".Col" & indexJ.ToString
                    .Columns.Item(indexJ).Text = GetResource(e_ResourceID)
                    e_ResourceID = ""
                Next
            End With

            Exit Sub

        End Sub
        ''' <summary>
        ''' リソースIDから表示名称を取得する
        ''' </summary>
        ''' <param name="strResourceCode">リソースID</param>
        ''' <returns>リソースID</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResource(ByVal strResourceCode As String) As String
            Dim result As String
            ' The dotted ID becomes the resource key: "NS.FMain.btnOk" is looked up as
            ' "NS_FMain_btnOk"; GetString yields Nothing for a key that is not present.
            result = My.Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            ' Visual Basic's Trim returns an empty string for Nothing, so a missing key and a
            ' blank or whitespace-only value both take the fallback branch.
            If "".Equals(Trim(result)) Then
                ' The fallback keeps the original dotted ID, e.g. "_NS.FMain.btnOk", so an
                ' untranslated control visibly shows its ID and setResourceToolTip can detect the
                ' leading underscore.
                Return "_" & strResourceCode
            Else
                Return result
            End If
        End Function
        ''' <summary>
        ''' リソースIDから表示名称を取得する
        ''' </summary>
        ''' <param name="_MenuName">Menuオブジェクトの変数名(フルパス)</param>
        ''' <returns>リソースID</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String
            Dim e_ResourceID As String

            ' A form class NS.FMain and menu name mnuFile give "NS.FMain.mnuFile", the same ID
            ' that SetResource(Form) uses for a MenuItem property of that name.
            e_ResourceID = _form.GetType.FullName & "." & _MenuName
            Return GetResource(e_ResourceID)
        End Function
        ''' <summary>
        ''' リソースIDから表示名称を取得する
        ''' </summary>
        ''' <param name="_MessageId">メッセージ名称</param>
        ''' <returns>リソースID</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            Dim e_ResourceID As String

            '1.0.3.0
            'メッセージ定型群をV1のままV4で出力できるよう対応
            If IsV1ResourceID(_MessageId) Then
                ' A five-digit ID such as "10001" is looked up unchanged, as key "10001".
                e_ResourceID = _MessageId
            Else
                ' Any other ID gets the fixed prefix: "E001" becomes
                ' "DRADEVIO.bt.psa.v4.SdkLibV55.Message.E001", looked up as key
                ' "DRADEVIO_bt_psa_v4_SdkLibV55_Message_E001".
                e_ResourceID = DEFAULT_NAMESPACE & _MessageId
            End If
            Return GetResource(e_ResourceID)
        End Function
        ''' <summary>
        ''' Prefix for message IDs that are not five-digit; it ends with a dot, so the caller
        ''' appends the bare message ID.
        ''' </summary>
        Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV55.Message."
        ''' <summary>
        ''' リソースIDから表示名称を取得する
        ''' </summary>
        ''' <param name="_Sender">メッセージ名称を取得する処理が属するFormクラス</param>
        ''' <param name="_MessageId">メッセージ名称(ファイル名)</param>
        ''' <returns>リソースID</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
            Dim e_ResourceID As String

            '#96 2013.08.07 Control.Textの設定方法の見直し
            ' 2013.07.31 Control.Textの設定方法を見直し
            e_ResourceID = _Sender.GetType.FullName & ".Message." & _MessageId
            ' The root is the runtime type of _Sender: a form NS.FMain and "E001" give
            ' "NS.FMain.Message.E001". A caller whose first argument is typed String binds to the
            ' (String, String) overload instead of this one.
            Return GetResource(e_ResourceID)
        End Function
        ''' <summary>
        ''' リソースIDから表示名称を取得する
        ''' </summary>
        ''' <param name="baseNameSpace">ベースネームスペース</param>
        ''' <param name="_MessageId">メッセージ名称(ファイル名)</param>
        ''' <returns>リソースID</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
            Dim e_ResourceID As String

            '#96 2013.08.07 Control.Textの設定方法の見直し
            ' 2013.07.31 Control.Textの設定方法を見直し
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
                ' With no base namespace the fixed prefix carries "Message." twice, so "E001"
                ' becomes "DRADEVIO.bt.psa.v4.SdkLibV55.Message.Message.E001", which differs from
                ' the ID built with DEFAULT_NAMESPACE.
                e_ResourceID = "DRADEVIO.bt.psa.v4.SdkLibV55.Message.Message." & _MessageId
            Else
                ' Base "NS.Common" and "E001" give "NS.Common.Message.E001".
                e_ResourceID = baseNameSpace & ".Message." & _MessageId
            End If
            Return GetResource(e_ResourceID)
        End Function
        ''' <summary>
        ''' Unlike GetResource(String), this returns the raw GetString result: Nothing for a missing
        ''' key, with no "_" fallback, and an empty string only when the resource file itself cannot
        ''' be found.
        ''' </summary>
        Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
            Dim e_ResourceCode As String
            Try
                '.NamespaceSeparatorで分けられたリソースコードからアンダースコアで
                '置換されたリソースコードへ変換し、辞書から文字列取得。
                e_ResourceCode = getNormalizedNamespace(strResourceCode)
                Return My.Resources.Resources.ResourceManager.GetString(e_ResourceCode)
            Catch ex As System.Resources.MissingManifestResourceException
                'リソースIDがない場合は文字列を返さない
                Return ""
            End Try
        End Function
        ''' <summary>
        ''' 接続状態選択コンボボックスに表示する値をセットする
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            ' DataSource is assigned first; each item in itemList must expose public properties
            ' named DisplayMember and ValueMember for the binding below to find them.
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub
        ''' <summary>
        ''' リストビューのコラムヘッダーテキストをセットする 
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
            'コントロール用
            Dim e_ResourceID As String
            '初期化
            Dim rtnstringArray() As String = New String(maxIndex) {}
            ' The bound is inclusive: maxIndex 2 gives three entries for Col0 to Col2, and
            ' maxIndex -1 gives an empty array. The prefix is fixed to "DRADEVIO.bt.psa.v2." plus
            ' fullName, not a type name as in SetResource.
            Dim indexJ As Integer
            For indexJ = 0 To maxIndex
                e_ResourceID = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & indexJ.ToString
                ' A missing column entry comes back as "_" plus the full ID, e.g.
                ' "_DRADEVIO.bt.psa.v2.lvList.Col0".
                rtnstringArray(indexJ) = GetResource(e_ResourceID)

            Next
            Return rtnstringArray

        End Function

        ''' <summary>
        ''' リソースへアクセスし値を取得する
        ''' </summary>
        ''' <param name="target">対象コントロール</param>
        ''' <param name="sRootNamespace">呼び出されたFormクラス名/モジュール名</param>
        ''' <returns>リソースID文字列</returns>
        ''' <remarks></remarks>
        Private Shared Function GetResource(ByVal target As Control, _
                                            ByVal sRootNamespace As String) As String
            Dim e_strResourceID As String
            Dim e_strResource As String
            '<Objectコントロール用>
            'ObjectコントロールにResourceIDがタグ値として設定されている場合、
            If IsV1ResourceID(target.Tag) Then
                ' A Tag holding a five-digit string is trimmed, e.g. " 10001 " becomes "10001".
                e_strResourceID = Convert.ToString(target.Tag).Trim
            Else
                'V2発行のリソースID・メッセージリソースを返す
                e_strResourceID = sRootNamespace & "." & target.Name
            End If
            '2013.10.23 V1の場合も処理処理追加
            e_strResourceID = sRootNamespace & "." & target.Name
            ' The ID passed on is always sRootNamespace, a dot and the control Name, as assigned
            ' just above; "NS.FMain" and "btnOk" give "NS.FMain.btnOk".
            e_strResource = GetResource(e_strResourceID)
            Return e_strResource


        End Function
        ''' <summary>
        ''' 5桁数値文字列かを判定する
        ''' </summary>
        ''' <param name="tag">判定を行う文字列</param>
        ''' <returns>＜True＞：5桁数値特有の文字列である<br/>
        ''' ＜False＞：5桁数値特有の文字列でない</returns>
        ''' <remarks></remarks>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean

            ' A control with no Tag is never treated as a five-digit ID.
            If tag Is Nothing Then Return False
            Dim tagName As String = Convert.ToString(tag).Trim
            ' Length is checked after trimming, so "123456" and "1234" are rejected before the
            ' pattern is tried.
            If tagName.Length = 5 Then
                ' The pattern is unanchored, but on a five-character string it can only match when
                ' all five characters are ASCII digits: "01234" is True, "1234a" is False.
                Return CBool(Regex.IsMatch(tagName, "[0-9][0-9][0-9][0-9][0-9]"))
            End If

            Return False

        End Function
        '''<summary>
        ''' .NamespaceSeparatorで分けられたリソースコードからアンダースコアで
        '''置換する。
        '''</summary>
        '''<param name="target">対象リソースID文字列。</param>
        '''<returns>置換後のNamespace文字列</returns>
        Private Shared Function getNormalizedNamespace(ByVal target As String) As String
            ' Nothing becomes an empty key rather than throwing from Replace.
            If (target Is Nothing) Then
                Return ""
            End If
            ' Every dot is replaced, so "NS.FMain.lvList.Col0" becomes "NS_FMain_lvList_Col0";
            ' existing underscores are kept as they are.
            Return target.Replace(".", "_")
        End Function

    End Class

End Namespace
