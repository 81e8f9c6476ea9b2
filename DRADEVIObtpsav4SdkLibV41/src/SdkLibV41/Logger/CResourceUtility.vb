' Fills Windows Forms text, tooltips and list-view column headers from this assembly's string
' resources, and builds resource keys for messages and column titles. A SetResource call walks a
' form or user control and handles its direct children. A child whose exact type is in a type list
' gets its Text set, or a tooltip when a ToolTip was passed. A ListView gets its column headers
' set, and any other child is walked recursively under the same root name. The public lookups all
' end in GetResource(String), which turns dots into underscores for the ResourceManager and
' returns the key with a leading "_" when nothing is found. The shared constructor fills the type
' lists before any shared member runs.
Imports System
Imports System.Windows.Forms
Imports System.Collections
Imports System.Text.RegularExpressions

Namespace SdkLibV41.Logger
    ''' <summary>
    ''' Resourceファイル関連の共通処理が各言語毎存在したため、
    ''' その言語に関する処理を共通化できるように拡張性を加味し
    ''' SDKに作成した共通関数(SDKに存在する共通関数)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CResourceUtility

        ''' <summary>
        ''' GetResourceMessage(String) puts this prefix in front of any message ID that is not a
        ''' five-digit number.
        ''' </summary>
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV41.Message."
        ''' <summary>
        ''' A control whose Name ends with this suffix keeps its designer Text, but it still gets a
        ''' tooltip and its children are still visited.
        ''' </summary>
        Private Const NOT_TARGET_SUFFIX As String = "_No"

        ''' <summary>変換対象のメニューを表すクラス一覧膨張家の初期化</summary>
        Private Shared guiclassNames As ArrayList

#Region "Control plane"
        ''' <summary>カスタムクラスのデフォルト動作</summary>
        Private Shared myDefault As Boolean

        ''' <summary>Tooltipの変換対象にするコントロール一覧</summary>
        Private Shared myToolTipTargetControlNameList As New ArrayList()

        ''' <summary>Textの変換対象にするコントロール一覧</summary>
        Private Shared mySetTextControlNameList As New ArrayList()

        ''' <summary>
        ''' 初期化
        ''' </summary>
        Shared Sub New()
            'Form,UserControlは対象とする。
            guiclassNames = New ArrayList()
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")

            '　Tooltipの変換対象指定
            With myToolTipTargetControlNameList
                ' These names are compared with GetType.FullName, so only these exact types match
                ' and a subclass of Button is not matched. Button, CheckBox, RadioButton and
                ' TabPage also appear in the Text list, while TextBox and ComboBox get only
                ' tooltips.
                .Add("System.Windows.Forms.TextBox")
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.ComboBox")
                .Add("System.Windows.Forms.TabPage")
            End With

            'Text変換対象にするコントロール指定　
            With mySetTextControlNameList
                ' Every SetResource overload checks this list by exact type FullName before it
                ' replaces a control's Text.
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

#Region "Public Methods for change resource"
        ''' <summary>
        ''' リソース変換を行う
        ''' </summary>
        ''' <param name="_form">変換対象のフォーム</param>
        ''' <param name="_ToolTip">変換対象のToolTip</param>
        ''' <param name="_Menu">変換対象のメニュー</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            Dim name As String
            ' The form's full type name is the root of every key below: a form of type App.FMain
            ' reads its caption from App.FMain and a child btnOK from App.FMain.btnOK.
            Dim myFormName As String = _form.GetType.FullName
            Dim menuName As String
            Dim eachctrl As Control


            'フォームの名称(タプル名)設定
            _form.Text = GetResource(myFormName)


            'メニュー設定
            '  コントロールの属性を取得し、各属性ごとに変換する
            Dim myTargetFormType As Type = _form.GetType()
            Dim myProperties() As System.Reflection.PropertyInfo
            ' Menus are found by reflection over the form's public properties. Only a property
            ' declared exactly as MenuItem is used, and its key is the form name plus the property
            ' name, e.g. App.FMain.mnuFile.
            myProperties = myTargetFormType.GetProperties()

            For myPropIndex As Integer = 0 To myProperties.Length - 1

                '型がメニュー以外の場合、後続処理を行わず次のコントロール属性に対応する。
                If myProperties(myPropIndex).PropertyType Is GetType(MenuItem) Then
                    menuName = myProperties(myPropIndex).Name
                    '   メニューリソースの取得と設定
                    DirectCast(myProperties(myPropIndex).GetValue(_form, Nothing), MenuItem).Text = GetResource(myFormName & "." & menuName)
                End If
            Next
            'コントロール設定
            Dim IsSetResourceControl As Boolean

            ' Only direct children are handled here. The recursive overload keeps myFormName as
            ' the root, so a btnOK inside a GroupBox is still keyed App.FMain.btnOK, whatever its
            ' container.
            For ictrl As Integer = 0 To _form.Controls.Count - 1

                eachctrl = _form.Controls(ictrl)

                IsSetResourceControl = mySetTextControlNameList.Contains(eachctrl.GetType.FullName)

                If IsSetResourceControl Then
                    '   隠しコントロール_Noの場合は無視する　規定
                    If eachctrl.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                        ' On a miss GetResource returns the key with a leading underscore, so an
                        ' untranslated control shows text such as _App.FMain.btnOK.
                        eachctrl.Text = GetResource(eachctrl, myFormName)
                    End If
                End If

                '   Control属性に対応するToolTipを設定
                '　ToolTip設定　ToolTip要素名はコントロール名＋'.ToolTip'
                setResourceToolTip(myFormName, eachctrl, _ToolTip)

                '　コントロールはListViewの場合 
                If eachctrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    ' A ListView's child controls are not visited; only its column headers are
                    ' set.
                    setResourceListView(myFormName, DirectCast(eachctrl, ListView))
                Else
                    SetResource(myFormName, eachctrl.Controls, _ToolTip)
                End If
                name = ""

            Next

        End Sub

        ''' <summary>
        ''' リソースの変換を行う。
        ''' </summary>
        ''' <param name="_UserControl">変換対象のユーザーコントロール</param>
        ''' <param name="_ToolTip">変換対象のToolTip</param>
        ''' <param name="_Menu">変換対象のメニュー</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
            Dim name As String
            ' Same walk as the Form overload, but the user control's own Text and any menus are
            ' left alone, and keys are rooted at the user control's full type name.
            Dim myUserControlName As String = _UserControl.GetType.FullName
            Dim eachctrl As Control
            Dim IsSetResourceControl As Boolean

            For ictrl As Integer = 0 To _UserControl.Controls.Count - 1

                eachctrl = _UserControl.Controls(ictrl)
                IsSetResourceControl = mySetTextControlNameList.Contains(eachctrl.GetType.FullName)

                If IsSetResourceControl Then
                    If eachctrl.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                        eachctrl.Text = GetResource(eachctrl, myUserControlName)
                    End If
                End If

                '   Control属性に対応するToolTipを設定
                setResourceToolTip(myUserControlName, eachctrl, _ToolTip)

                '　コントロールはListViewの場合 
                If eachctrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(myUserControlName, DirectCast(eachctrl, ListView))
                Else
                    SetResource(myUserControlName, eachctrl.Controls, _ToolTip)
                End If
                name = ""
            Next
        End Sub

        ''' <summary>
        ''' 変換対象のコントロール配下のコントロールを再帰的に変換する。
        ''' </summary>
        ''' <param name="_RootName">親フォームの名前</param>
        ''' <param name="_controls">変換対象のコントロールコレクション</param>
        ''' <param name="_ToolTip">変換対象のToolTip</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)

            ' A Nothing collection ends the walk, and an empty collection simply runs the loop
            ' zero times.
            If _controls Is Nothing Then
                Exit Sub
            End If

            Dim name As String
            Dim eachctrl As Control
            Dim IsSetResourceControl As Boolean

            For ictrl As Integer = 0 To _controls.Count - 1

                eachctrl = _controls(ictrl)

                IsSetResourceControl = mySetTextControlNameList.Contains(eachctrl.GetType.FullName)

                If IsSetResourceControl Then
                    '   隠しコントロール_Noの場合は無視する　規定
                    If eachctrl.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                        eachctrl.Text = GetResource(eachctrl, _RootName)
                    End If
                End If

                '   Control属性に対応するToolTipを設定
                '　ToolTip設定　ToolTip要素名はコントロール名＋'.ToolTip'
                setResourceToolTip(_RootName, eachctrl, _ToolTip)

                '　コントロールはListViewの場合 
                If eachctrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(_RootName, DirectCast(eachctrl, ListView))
                Else
                    ' Recursion goes as deep as the controls are nested, and the root name stays
                    ' the same at every level.
                    SetResource(_RootName, eachctrl.Controls, _ToolTip)
                End If
                name = ""

            Next

        End Sub

        ''' <summary>
        ''' メニューのリソース変換を行う。
        ''' この処理は呼出側で行われるためまだ利用されていない。
        ''' </summary>
        ''' <param name="_parentName">親フォームの名前</param>
        ''' <param name="target">変換対象のメニュー</param>
        ''' <param name="_ToolTip">変換対象のToolTip</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)

            Dim menukey As String = ""
        End Sub

        ''' <summary>
        ''' ToolTipの設定を行う
        ''' </summary>
        ''' <param name="_parentName">親フォームの名前</param>
        ''' <param name="target">変換対象のコントロール</param>
        ''' <param name="_ToolTip">変換対象のToolTip</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)

            Dim IsAutoSetToolTip As Boolean = True
            If (_ToolTip Is Nothing) Then
                IsAutoSetToolTip = False
            End If

            ' With no ToolTip component there is no tooltip pass. Otherwise only listed types get
            ' one, and a missing key leaves the tooltip empty.
            If IsAutoSetToolTip AndAlso myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
                ' The key is root plus control name plus .ToolTip, e.g. App.FMain.btnOK.ToolTip.
                Dim controlDictionaryKey As String = _parentName & "." & target.Name

                Dim key As String = controlDictionaryKey & ".ToolTip"
                ' ToolTip追加
                Dim toolTipText As String = GetResource(key)
                ' Any text that begins with an underscore counts as a miss, including a stored
                ' value that itself starts with one.
                If toolTipText.StartsWith("_") Then toolTipText = ""
                ' SetToolTip runs even with empty text, so on a miss any earlier tooltip on the
                ' control is replaced with empty text.
                _ToolTip.SetToolTip(target, toolTipText)
            End If

        End Sub

        ''' <summary>
        ''' 変換対象のListView処理を行う
        ''' </summary>
        ''' <param name="parentName">親フォームの名前</param>
        ''' <param name="_ListView">変換対象のListView</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)

            Dim index As Integer
            Dim key As String
            With _ListView
                For index = 0 To .Columns.Count - 1
                    ' Columns are keyed by zero-based position, not by header text:
                    ' App.FMain.lvList.Col0, then Col1 and so on. Reordering the columns changes
                    ' which text each one gets.
                    key = parentName & "." & _ListView.Name & ".Col" & index.ToString()
                    .Columns.Item(index).Text = GetResource(key)
                    key = ""
                Next
            End With

        End Sub
#End Region

#Region "Usage for resource"
        ''' <summary>
        ''' ResourceFileから文字列コードの変換を行う
        ''' </summary>
        ''' <param name="strResourceCode">リソース定義名</param>
        ''' <returns>リソース定義の実体(リソースがない場合先頭に"_"を付与する)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResource(ByVal strResourceCode As String) As String
            'ResourceFileから文字列コードの変換を行う
            'メニュー用リソースの取得

            '資源定義に対応するリソースがあるか？
            'デフォルト名前空間に対しての検索を行い、結果を返す。
            Dim resultValue As String = My.Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))

            ' GetString gives Nothing for an absent key, and Trim turns Nothing into an empty
            ' string, so absent values and values of only spaces both take this branch. The
            ' fallback keeps the caller's dotted key: a miss on App.FMain.btnOK returns
            ' _App.FMain.btnOK, although the lookup used App_FMain_btnOK.
            If "".Equals(Trim(resultValue)) Then
                Return "_" + strResourceCode
            End If

            ' Values that are not blank are returned without trimming.
            Return resultValue
        End Function

        ''' <summary>
        ''' 変換対象のメニューの類の値を取得する
        ''' </summary>
        ''' <param name="_form">変換対象のフォーム</param>
        ''' <param name="_MenuName">変換対象のメニュー名</param>
        ''' <returns>メニューの文字列定義実態</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String
            Dim key As String
            Dim myFormName As String = _form.GetType.FullName

            ' The key is the form's full type name plus the menu name, the same key that
            ' SetResource(Form) builds for a MenuItem property of that name.
            key = myFormName & "." & _MenuName

            Return GetResource(key)
        End Function

        ''' <summary>
        ''' メッセージIDに該当するメッセージ（Messageリソースに存在するメッセージの定義名）を取得する
        ''' </summary>
        ''' <param name="_MessageId">メッセージタプル名</param>
        ''' <returns>リソースの実体</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            Dim myMessageKey As String
            ' A five-digit ID is used as the key unchanged; any other ID gets DEFAULT_NAMESPACE in
            ' front. E001 becomes DRADEVIO.bt.psa.v4.SdkLibV41.Message.E001, while 12345 stays
            ' 12345.
            If IsV1ResourceID(_MessageId) Then
                myMessageKey = _MessageId
            Else
                myMessageKey = DEFAULT_NAMESPACE & _MessageId
            End If
            Return GetResource(myMessageKey)

        End Function

        ''' <summary>
        ''' メッセージIDに該当するメッセージ（Messageリソースに存在するメッセージの定義名）を取得する
        ''' </summary>
        ''' <param name="_Sender">変換対象のオブジェクト</param>
        ''' <param name="_MessageId">リソース定義キー</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
            ' The key starts with the sender's runtime type name, so a sender of type App.FMain
            ' with ID E01 gives App.FMain.Message.E01. A String passed as the first argument binds
            ' to the String overload instead.
            Dim key As String = _Sender.GetType.FullName
            Return GetResource(key & ".Message." & _MessageId)
        End Function
        ''' <summary>
        ''' メッセージIDに該当するメッセージ（Messageリソースに存在するメッセージの定義名）を取得する
        ''' </summary>
        ''' <param name="baseNameSpace"></param>
        ''' <param name="_MessageId">リソース定義キー　</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
            'MessageIDからメッセージコードの変換を行う
            Dim key As String

            ' An empty or Nothing base uses a fixed prefix, so E001 gives
            ' DRADEVIO.bt.psa.v4.SdkLibV41.Message.Message.E001; otherwise a base of App gives
            ' App.Message.E001.
            If (baseNameSpace Is Nothing) OrElse baseNameSpace.Equals("") Then
                key = "DRADEVIO.bt.psa.v4.SdkLibV41.Message.Message." & _MessageId
            Else
                key = baseNameSpace & ".Message." & _MessageId
            End If
            Return GetResource(key)

        End Function

        ''' <summary>
        ''' ResourceFileから文字列コードの変換を行う
        ''' </summary>
        ''' <param name="strResourceCode">リソース定義名</param>
        ''' <returns>リソース定義の実体(リソースファイルがない場合は空文字)</returns>
        ''' <remarks></remarks>
        Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
            'ResourceFileから文字列コードの変換を行う
            Dim sRet As String

            ' Unlike GetResource, a miss is not marked with an underscore. A missing resource file
            ' gives an empty string, and for a missing key GetString's result is returned as it
            ' is.
            Try
                '資源定義に対応するリソースがあるか？
                sRet = My.Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))

            Catch er As System.Resources.MissingManifestResourceException
                sRet = ""
            End Try
            Return sRet
        End Function


        ''' <summary>
        ''' ComboBox/ListBoxのデータソースをクリアして、新しくバインドし
        ''' DisplayMember,ValueMemberも設定する
        ''' </summary>
        ''' <param name="target">データ更新するコンボボックス</param>
        ''' <param name="itemList">コンボボックスにセットする値</param>
        ''' <remarks></remarks>
        Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)

            ' The DataSource is set before the member names, and each element of itemList is read
            ' through properties named exactly DisplayMember and ValueMember.
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"


        End Sub

        ''' <summary>
        ''' ListView.Column#1～n.Textを取得しListViewの列数分Stringの配列で返す
        ''' </summary>
        ''' <param name="fullName">フォームもしくはコントロール.FullName</param>
        ''' <param name="maxIndex">カラムの最後尾のインデックス(カラム数-1)</param>
        ''' <returns>ListView.Column#1～n.Textの値</returns>
        ''' <remarks></remarks>
        Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, _
                                                          ByVal maxIndex As Integer) As String()
            ' Dim result(maxIndex) makes maxIndex + 1 slots, so maxIndex 2 gives three titles and
            ' -1 gives an empty array. Titles with no resource come back with a leading
            ' underscore.
            Dim result(maxIndex) As String

            Dim target As String
            For index As Integer = 0 To maxIndex
                ' The v2 prefix is placed ahead of fullName. For example, fullName FMain.lvList
                ' with maxIndex 1 gives DRADEVIO.bt.psa.v2.FMain.lvList.Col0 and .Col1.
                target = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & index.ToString
                result(index) = GetResource(target)
            Next index

            Return result

        End Function

#End Region

#Region "private method"
        ''' <summary>コントロールをリソースに変換する</summary>
        ''' <param name="target">変換対象のコントロール</param>
        ''' <param name="sRootNamespace">変換対象のコントロールの名称(フルネーム)空間名。
        ''' 名称空間は、変換対象のコントロールのフルネーム（名称空間含む）を指定する</param>
        ''' <returns>リソースに変換した文字列</returns>
        ''' <remarks>
        ''' @version 1.2
        ''' @date 2005.10.01 
        ''' </remarks>
        Private Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
            'Control のリソース全キー名を作る
            Dim key As String
            If IsV1ResourceID(target.Tag) Then
                key = Convert.ToString(target.Tag).Trim
            Else
                key = sRootNamespace & "." & target.Name
            End If

            ' The lookup key is the root name plus the control's Name, e.g. App.FMain with btnOK
            ' gives App.FMain.btnOK.
            key = sRootNamespace & "." & target.Name

            Dim resvalue As String = GetResource(key)
            Return resvalue
        End Function

        ''' <summary>
        ''' v1のリソースIDかどうか調べる。
        ''' </summary>
        ''' <param name="tag">調べる値</param>
        ''' <returns>v1のリソースIDの場合True</returns>
        ''' <remarks></remarks>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
            If tag Is Nothing Then
                Return False
            End If
            Dim tagstr As String = Convert.ToString(tag).Trim
            ' The value is trimmed and must then be exactly five characters long. At that length
            ' the unanchored pattern matches only when all five are digits, so 12345 and " 01234 "
            ' pass, while 1234a and 123456 fail.
            If tagstr.Length <> 5 Then
                Return False
            End If
            If Regex.IsMatch(tagstr, "[0-9][0-9][0-9][0-9][0-9]") = True Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' namespaceから“ドット”を“アンダーバー”へ変換する
        ''' （ResourceManagerの仕様にあわせる）
        ''' </summary>
        ''' <param name="target">変換対象</param>
        ''' <returns>“アンダーバー”版リソース定義</returns>
        ''' <remarks>
        ''' @version 1.2
        ''' @date 2005.09.26
        ''' </remarks>
        Private Shared Function getNormalizedNamespace(ByVal target As String) As String
            If target Is Nothing Then
                Return ""
            End If
            ' Every dot becomes an underscore, so App.FMain.btnOK is looked up as App_FMain_btnOK.
            ' Nothing becomes an empty string instead of throwing.
            getNormalizedNamespace = target.Replace(".", "_")
        End Function
#End Region

    End Class
End Namespace
