' Fills Windows Forms screens with localized text from the assembly's resource table and builds
' message strings from the same table. The SetResource overloads walk a form or user control and
' all of its nested controls. Each key is built from the top-level type's full name and a
' control's name, then passed to GetResource, which turns dots into underscores before the lookup.
' The shared constructor fills the lists once; they decide which control types get Text and which
' get a tooltip, while ListViews get column headers instead of recursion. A missing or blank
' resource comes back as an underscore plus the key, so untranslated items stay visible on screen.
Imports System.Reflection
Imports System.Resources
Imports System.Windows.Forms
Imports System.Text

Namespace SdkLibV521.Logger

    ''' <summary>
    ''' リソースの利用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CResourceUtility

        '''--------------------------------
        ''' <summary>
        ''' プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Private Shared guiclassNames As ArrayList

        '2017/06/19 メニュー機能実装抜け有り No.030実装
        Private Shared myDefault As Boolean
        ''' <summary>
        ''' Exact type full names whose controls receive a tooltip; they are compared with
        ''' GetType.FullName, so a class derived from TextBox or Button is not matched.
        ''' </summary>
        Private Shared myToolTipTargetControlNameList As New ArrayList
        ''' <summary>
        ''' Exact type full names whose Text is replaced from resources; the same exact-name rule
        ''' applies, so derived control types keep their designer text.
        ''' </summary>
        Private Shared mySetTextControlNameList As New ArrayList

        ''' <summary>
        ''' Prefix for message IDs that are not five-digit codes; it already ends in a dot, so
        ''' callers append the bare ID.
        ''' </summary>
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV521.Message."
        ''' <summary>
        ''' A control whose Name ends with this suffix keeps its own Text, for example lblValue_No
        ''' is skipped while lblValue is translated; its tooltip and its child controls are still
        ''' processed.
        ''' </summary>
        Private Const NOT_TARGET_SUFFIX As String = "_No"


        '''--------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Shared Sub New()

            guiclassNames = New ArrayList
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")

            ' The shared constructor runs before any shared member is used, so both lists are
            ' complete before the first SetResource or GetResource call.
            With myToolTipTargetControlNameList
                .Add("System.Windows.Forms.TextBox")
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.ComboBox")
                .Add("System.Windows.Forms.TabPage") 'タブページのToolTipはタブのヘッダーに表示される
            End With

            With mySetTextControlNameList
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.GroupBox")
                .Add("System.Windows.Forms.MenuItem")
                .Add("System.Windows.Forms.Label")
                .Add("System.Windows.Forms.LinkLabel")
                .Add("System.Windows.Forms.ToolBarButton") 'ToolBarButtonはリソースにコードを設定し、画面に表示を許可するもの
                .Add("System.Windows.Forms.TabPage") 'タブページ
            End With

        End Sub

        '''--------------------------------
        ''' <summary>
        ''' フォームリソースセット処理
        ''' </summary>
        ''' <param name="_form">対象フォーム</param>
        ''' <param name="_ToolTip">ツールヒント</param>
        ''' <param name="_Menu">メニュー</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            ' The form's full type name is the root of every key built below, for the form itself,
            ' its menus and all nested controls: a form type App.FMain gives App.FMain,
            ' App.FMain.mnuFile and App.FMain.btnOk.
            Dim aParentName As String = _form.GetType.FullName
            Dim aName As String = ""

            'フォーム本体のテキストに適用
            _form.Text = GetResource(aParentName)

            Dim aLoopCtrl As Control

            ' Every public property whose declared type is exactly MenuItem is treated as a menu
            ' entry and gets its text from root.PropertyName; the property is expected to hold an
            ' instance when this runs, since its value is used without a check.
            For Each prp As System.Reflection.PropertyInfo In _form.GetType.GetProperties()
                Dim pre As Form = _form

                If prp.PropertyType Is GetType(MenuItem) Then
                    ' MenuItem
                    aName = prp.Name
                    DirectCast(prp.GetValue(pre, Nothing), MenuItem).Text = GetResource(aParentName & "." & aName)
                End If
            Next

            ' Only direct children are handled here; deeper levels go through the recursive
            ' overload, which keeps the form's name as root. A button inside a panel inside the
            ' form still gets root.ButtonName, so two controls with the same Name anywhere under
            ' one form share one key.
            For i As Integer = 0 To _form.Controls.Count - 1
                aLoopCtrl = _form.Controls.Item(i)

                'コントロールのText系プロパティにリソース適用
                If mySetTextControlNameList.Contains(aLoopCtrl.GetType.FullName) AndAlso Not aLoopCtrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    aLoopCtrl.Text = GetResource(aLoopCtrl, aParentName)
                End If

                'コントロールのToolTipにリソース適用（現状では未使用）
                setResourceToolTip(aParentName, aLoopCtrl, _ToolTip)

                'リストビューの場合ヘッダーテキストにリソース適用
                If aLoopCtrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    ' A ListView gets column header text instead of recursion, so controls hosted
                    ' inside a ListView are not visited.
                    setResourceListView(aParentName, DirectCast(aLoopCtrl, ListView))
                Else
                    '再帰呼び出し
                    SetResource(aParentName, aLoopCtrl.Controls, _ToolTip)
                End If

                aName = ""
            Next

        End Sub

        '''--------------------------------
        ''' <summary>
        ''' ユーザーコントロールリソースセット処理
        ''' </summary>
        ''' <param name="_UserControl">対象ユーザーコントロール</param>
        ''' <param name="_ToolTip">ツールヒント</param>
        ''' <param name="_Menu">メニュー</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            ' Unlike the form overload, the user control's own Text and any MenuItem properties
            ' are left alone; only its child controls are processed, with the user control's full
            ' type name as root.
            Dim aParentName As String = _UserControl.GetType.FullName
            Dim aName As String = ""

            For i As Integer = 0 To _UserControl.Controls.Count - 1

                Dim aLoopCtrl As Control = _UserControl.Controls.Item(i)

                'コントロールのText系プロパティにリソース適用
                If mySetTextControlNameList.Contains(aLoopCtrl.GetType.FullName) AndAlso Not aLoopCtrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    aLoopCtrl.Text = GetResource(aLoopCtrl, aParentName)
                End If

                'コントロールのToolTipにリソース適用（現状では未使用）
                setResourceToolTip(aParentName, aLoopCtrl, _ToolTip)

                'リストビューの場合ヘッダーテキストにリソース適用
                If aLoopCtrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(aParentName, DirectCast(aLoopCtrl, ListView))
                Else
                    '再帰呼び出し
                    SetResource(aParentName, aLoopCtrl.Controls, _ToolTip)
                End If

                aName = ""
            Next

        End Sub

        '''--------------------------------
        ''' <summary>
        ''' 子コントロールリソースセット処理（再帰処理対象）
        ''' </summary>
        ''' <param name="_RootName">ルート名</param>
        ''' <param name="_controls">再帰対象コントロール群</param>
        ''' <param name="_ToolTip">ツールヒント</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Public Shared Sub SetResource(_RootName As String, _
                                _controls As Control.ControlCollection, _
                                _ToolTip As ToolTip)

            ' Recursion stops on its own at leaf controls, whose collections are empty; this guard
            ' only covers a caller passing Nothing.
            If _controls Is Nothing Then
                Exit Sub
            End If

            ' For each control the order is Text, then tooltip, then either ListView headers or a
            ' deeper call; a ListView never has its own Text set, because it is not in the text
            ' list.
            For i As Integer = 0 To _controls.Count - 1

                Dim aLoopCtrl As Control = _controls(i)
                Dim aName As String

                'コントロールのText系プロパティにリソース適用
                If mySetTextControlNameList.Contains(aLoopCtrl.GetType.FullName) AndAlso Not aLoopCtrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    aLoopCtrl.Text = GetResource(aLoopCtrl, _RootName)
                End If

                'コントロールのToolTipにリソース適用（現状では未使用）
                setResourceToolTip(_RootName, aLoopCtrl, _ToolTip)

                'リストビューの場合ヘッダーテキストにリソース適用
                If aLoopCtrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(_RootName, DirectCast(aLoopCtrl, ListView))
                Else
                    '再帰呼び出し
                    SetResource(_RootName, aLoopCtrl.Controls, _ToolTip)
                End If

                aName = ""
            Next

        End Sub

        '''--------------------------------
        ''' <summary>
        ''' メニューリソースセット処理
        ''' </summary>
        ''' <param name="_parentName">ルート名</param>
        ''' <param name="target">リソース適用対象</param>
        ''' <param name="_ToolTip">ツールヒント</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Private Shared Sub setResourceMenuItem(_parentName As String, target As MenuItem, _ToolTip As ToolTip)

            Dim aName As String = ""

        End Sub

        '''--------------------------------
        ''' <summary>
        ''' ツールヒントリソース適用処理
        ''' </summary>
        ''' <param name="_parentName">ルート名</param>
        ''' <param name="target">リソース適用対象</param>
        ''' <param name="_ToolTip">ツールヒント</param>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Private Shared Sub setResourceToolTip(_parentName As String, target As Control, _ToolTip As ToolTip)

            '対象コントロールが許可されているか？
            Dim aUseFg As Boolean = True

            ' Without a ToolTip component nothing is set, so the Form and UserControl overloads
            ' called with their default Nothing leave every tooltip unchanged.
            If _ToolTip Is Nothing Then
                aUseFg = False
            End If

            If aUseFg Then

                ' The key is root.ControlName.ToolTip. A missing resource leaves the tooltip empty.
                If myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
                    Dim aParentName As String = _parentName & "." & target.Name
                    Dim aName As String = aParentName & ".ToolTip"

                    Dim toolTipText As String = GetResource(aName)
                    ' A miss comes back as an underscore plus the key, so this blanks untranslated
                    ' tooltips; a stored value that itself begins with an underscore is blanked as
                    ' well.
                    If toolTipText.StartsWith("_") Then toolTipText = ""
                    _ToolTip.SetToolTip(target, toolTipText)
                End If

            End If

        End Sub

        ''' <summary>
        ''' Column N's header comes from root.ListViewName.ColN; for root App.FMain, list lvUsers
        ''' and column 0 the lookup is App_FMain_lvUsers_Col0, and a miss shows
        ''' _App.FMain.lvUsers.Col0 in the header.
        ''' </summary>
        Private Shared Sub setResourceListView(parentName As String, _ListView As ListView)

            'リソースキーを連結し、リソース値を取得する
            'リソースが存在しない場合は"_"+リソースキーを取得
            '取得したリソース値を列ヘッダーに設定する
            Dim aName As String = ""
            With _ListView
                For i As Integer = 0 To .Columns.Count - 1
                    aName = parentName & "." & _ListView.Name & ".Col" & i.ToString
                    .Columns(i).Text = GetResource(aName)
                    aName = ""
                Next
            End With

        End Sub

        '''--------------------------------
        ''' <summary>
        ''' グローバルのメッセージIDからリソース内容を取得する処理
        ''' </summary>
        ''' <param name="strResourceCode">リソースコード</param>
        ''' <returns>取得デフォルトリソース内容</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2015/12/06 初版作成</para>
        ''' </history>
        Public Shared Function GetResource(strResourceCode As String) As String

            ' The key is normalized before lookup, so App.FMain.btnOk is fetched as
            ' App_FMain_btnOk.
            Dim strRet As String = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))

            ' Trim turns a Nothing result into an empty string, so a missing key and a blank value
            ' both take this branch; the marker keeps the original dotted key, e.g.
            ' _App.FMain.btnOk.
            If "".Equals(Trim(strRet)) Then
                Return "_" & strResourceCode
            End If
            ' Any non-blank value is returned untrimmed.
            Return strRet

        End Function

        '''--------------------------------
        ''' <summary>
        ''' メニュー文言リソース取得処理
        ''' </summary>
        ''' <param name="_form"></param>
        ''' <param name="_MenuName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/06/25 v3.0同一バージョン対応</para>
        ''' </history>
        Public Shared Function GetResourceMenu(_form As Form, _MenuName As String) As String

            ' Same key shape that SetResource uses for MenuItem properties, so menu text read here
            ' matches the text applied to the form.
            Dim aParentName As String = _form.GetType.FullName

            Return GetResource(aParentName & "." & _MenuName)

        End Function

        '''--------------------------------
        ''' <summary>
        ''' メッセージ取得処理（ID指定）
        ''' </summary>
        ''' <param name="_MessageId">メッセージID</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/06/25 v3.0同一バージョン対応</para>
        ''' </history>
        Public Shared Function GetResourceMessage(_MessageId As String) As String

            Dim aRootName As String

            ' For example 00123 is used as the key as it is, while E001 becomes the default prefix
            ' followed by E001; a code with surrounding spaces such as " 00123" passes the check
            ' but is used untrimmed.
            If IsV1ResourceID(_MessageId) Then
                '5桁のIDの場合は互換とみなし、そのまま返す
                aRootName = _MessageId
            Else
                aRootName = DEFAULT_NAMESPACE & _MessageId
            End If

            ' Every message overload ends in the same GetResource, so a miss returns the
            ' underscore marker rather than Nothing.
            Return GetResource(aRootName)

        End Function

        '''--------------------------------
        ''' <summary>
        ''' メッセージ取得処理（ID指定）
        ''' </summary>
        ''' <param name="_Sender">リクエストしたGUIオブジェクト</param>
        ''' <param name="_MessageId">メッセージID</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/06/25 v3.0同一バージョン対応</para>
        ''' </history>
        Public Shared Function GetResourceMessage(_Sender As Object, _MessageId As String) As String

            'リソースキーをリクエストオブジェクトの完全名前空間名に設定
            Dim aRootNamespaceName As String = _Sender.GetType.FullName

            '文字列結合
            aRootNamespaceName = aRootNamespaceName & ".Message." & _MessageId

            'リソースを取得する
            Return GetResource(aRootNamespaceName)

        End Function

        '''--------------------------------
        ''' <summary>
        ''' メッセージ取得処理（ID指定）
        ''' 非GUI画面であり、Message配置が特定の場所以外に存在する場合に利用する
        ''' </summary>
        ''' <param name="baseNameSpace">取得対象の名前空間</param>
        ''' <param name="_MessageId">メッセージID</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/06/25 v3.0同一バージョン対応</para>
        ''' </history>
        Public Shared Function GetResourceMessage(baseNameSpace As String, _MessageId As String) As String

            ' Nothing or an empty string falls back to the default prefix; otherwise the key is
            ' baseNameSpace.Message.ID, so App.Batch and E001 give App.Batch.Message.E001. A
            ' String first argument binds to this overload rather than the Object one, because
            ' String is the closer match.
            Dim aString As String
            'パラメータチェック
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then

                ' The default prefix already ends in the Message segment and a dot, so both
                ' branches give the same key shape.
                aString = DEFAULT_NAMESPACE & _MessageId

            Else

                '文字列結合
                aString = baseNameSpace & ".Message." & _MessageId

            End If

            'リソースを取得する
            Return GetResource(aString)

        End Function

        '''--------------------------------
        ''' <summary>
        ''' グローバルのメッセージIDからリソース内容を取得する処理
        ''' 移行時はこちらに合わせる
        ''' </summary>
        ''' <param name="strResourceCode">リソースコード</param>
        ''' <returns>取得デフォルトリソース内容</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2015/12/06 初版作成</para>
        ''' </history>
        Private Shared Function GetResourceTran(strResourceCode As String) As String

            Try
                Return My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            Catch ex As MissingManifestResourceException
                Return ""
            End Try

        End Function

        '''--------------------------------
        ''' <summary>
        ''' コンボボックスデータセット処理
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="itemList"></param>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Public Shared Sub setComboBoxItem(target As ListControl, itemList As ArrayList)

            ' Items in itemList are expected to expose properties named DisplayMember and
            ' ValueMember; the control shows the first and reports the second as SelectedValue.
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"

        End Sub

        '''--------------------------------
        ''' <summary>
        ''' ListView用ヘッダー文字列取得
        ''' </summary>
        ''' <param name="fullName">キーに使うフォーム名</param>
        ''' <param name="maxIndex">取得するインデックスの最大</param>
        ''' <returns>インデックス順に入った文字列一覧</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function GetListViewColumnTitleList(fullName As String, maxIndex As Integer) As String()

            ' VB array bounds are inclusive, so maxIndex 2 yields three entries for Col0 to Col2;
            ' a maxIndex of -1 yields an empty array and no lookups.
            Dim aList(maxIndex) As String

            For i As Integer = 0 To maxIndex
                ' The key is the fixed prefix followed directly by fullName and .ColN, so fullName
                ' must carry no leading dot; each missed column yields the underscore marker at
                ' its index.
                Dim aName As String = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & i.ToString
                aList(i) = GetResource(aName)
            Next

            Return aList

        End Function

        '''--------------------------------
        ''' <summary>
        ''' コントロールリソースキー取得処理
        ''' </summary>
        ''' <param name="target">リソースキー取得対象コントロール</param>
        ''' <param name="sRootNamespace">ルート項目</param>
        ''' <returns>リソースキー</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Private Shared Function GetResource(target As Control, sRootNamespace As String) As String

            Dim sResourceKey As String
            'コントロールのTagにリソースID（５桁の数字）が設定されていればそれを優先
            If IsV1ResourceID(target.Tag) Then
                sResourceKey = Convert.ToString(target.Tag).Trim
            Else
                sResourceKey = sRootNamespace & "." & target.Name
            End If

            'リソースキーを取得
            sResourceKey = sRootNamespace & "." & target.Name

            '　リソースよりString取得
            Dim aGetResource As String = GetResource(sResourceKey)

            ' レスポンス
            Return aGetResource

        End Function

        '''--------------------------------
        ''' <summary>
        ''' リソースID判定処理（５桁数字で判定）
        ''' </summary>
        ''' <param name="tag">コントロールのTagプロパティの内容</param>
        ''' <returns>True:リソースID, False:リソースID以外</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2014/04/01 初版作成</para>
        ''' </history>
        Private Shared Function IsV1ResourceID(tag As Object) As Boolean


            ' Nothing is not a code. Otherwise the Tag is converted and trimmed, and it counts
            ' only if exactly five characters remain and all are digits: 01234 and " 01234 " pass,
            ' while 1234, 012345 and A1234 fail.
            If tag Is Nothing Then
                Return False
            End If

            Dim sTag As String = Convert.ToString(tag).Trim

            If sTag.Length <> 5 Then
                Return False
            End If

            If Text.RegularExpressions.Regex.IsMatch(sTag, "[0-9][0-9][0-9][0-9][0-9]") = False Then
                Return False
            End If

            Return True

        End Function

        '.Netfw3.5以降のResx再利用の場合、キー名に"."が使用できず"_"に置き換えるのが必要
        Private Shared Function getNormalizedNamespace(target As String) As String

            ' Nothing becomes an empty string; otherwise every dot is replaced, so A.B.C becomes
            ' A_B_C.
            If target Is Nothing Then
                Return ""
            Else

                Return target.Replace(".", "_")
            End If

        End Function

    End Class
End Namespace
