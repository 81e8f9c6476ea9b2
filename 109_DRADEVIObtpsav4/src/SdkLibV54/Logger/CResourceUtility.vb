' Localizes Windows Forms screens and messages from the project's My.Resources strings.
' SetResource walks a form or user control and its child controls. It builds each key from the
' root type's full name plus a control's Name, then writes text, tooltips and ListView column
' headers. The Form and UserControl overloads pass child collections to the ControlCollection
' overload, which recurses. Every lookup ends in GetResource, which swaps dots for underscores
' before asking the ResourceManager and returns the key with an underscore prefix when nothing is
' found. The two shared type-name lists filled in the static constructor decide which control
' types are touched.
Imports System.Windows.Forms
Imports System.Text
Imports System.Runtime.InteropServices


Namespace SdkLibV54.Logger

    Public Class CResourceUtility
        'プロパティ
        Private Shared guiclassNames As ArrayList
        Private Shared myDefault As Boolean
        '名前空間の接頭辞
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV54.Message."
        '対象外コントロール名称の接尾辞
        Private Const NOT_TARGET_SUFFIX As String = "_No"
        ''' <summary>
        ''' ToolTipを変更するコントロール名称のリストです。
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared myToolTipTargetControlNameList As New ArrayList
        ''' <summary>
        ''' マルチリソース対応とするためTextをリソースから取得するコントロールです。
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared mySetTextControlNameList As New ArrayList
        '
        Shared Sub New()
            '
            guiclassNames = New ArrayList
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")
            ' Type names are compared with GetType().FullName exactly, so a control whose class
            ' derives from one of these types gets no tooltip or text. TextBox and ComboBox appear
            ' only in this list, so they get a tooltip but their Text is never replaced.
            With myToolTipTargetControlNameList
                .Add("System.Windows.Forms.TextBox")
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.ComboBox")
                .Add("System.Windows.Forms.TabPage")

            End With
            ' Button, CheckBox, RadioButton and TabPage are in both lists, so each gets both its
            ' Text and its tooltip from resources. GroupBox, Label and LinkLabel get only Text.
            With mySetTextControlNameList
                .Add("System.Windows.Forms.Button")         'OK
                .Add("System.Windows.Forms.CheckBox")       'Enable Filter
                .Add("System.Windows.Forms.RadioButton")    'Name
                .Add("System.Windows.Forms.GroupBox")
                .Add("System.Windows.Forms.MenuItem")
                .Add("System.Windows.Forms.Label")
                .Add("System.Windows.Forms.LinkLabel")

                .Add("System.Windows.Forms.ToolBarButton")
                .Add("System.Windows.Forms.TabPage")
            End With

        End Sub
        '初期設定
        Public Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing _
                                   , Optional ByVal _Menu As MainMenu = Nothing)
            '初期値
            Dim MenuName As String = ""

            ' The form's full type name is the root of every key on this form. For example, a form
            ' of type App.FMain gets its caption from key App.FMain (looked up as App_FMain), and
            ' a button btnOk gets its text from App.FMain.btnOk.
            Dim RootName As String = _form.GetType.FullName
            '
            _form.Text = CResourceUtility.GetResource(RootName)
            'フォームの通名を抽出
            Dim ctl As Control
            Dim p As System.Reflection.PropertyInfo()
            '
            Dim formType As Type = _form.GetType
            ' Menu items are found through the form's public properties of type MenuItem rather
            ' than through Controls. Each item's text comes from RootName plus the property name,
            ' e.g. App.FMain.mnuFile.
            p = formType.GetProperties

            For i As Integer = 0 To p.Length - 1
                If (p(i).PropertyType Is GetType(MenuItem)) Then
                    MenuName = p(i).Name
                    Dim m As MenuItem = CType(p(i).GetValue(_form, Nothing), MenuItem)
                    m.Text = GetResource(RootName + "." + MenuName)
                End If
            Next


            ' Each direct child goes through the same three steps: text if its type is listed and
            ' its Name does not end in "_No", then a tooltip if a ToolTip was passed, then either
            ' ListView headers or recursion into its children.
            For j As Integer = 0 To _form.Controls.Count - 1
                'コントロールを抽出
                ctl = _form.Controls(j)
                ' A control named e.g. btnHelp_No keeps its designer text. The suffix test is
                ' case-sensitive, so btnHelp_no would still be translated.
                If mySetTextControlNameList.Contains(ctl.GetType.FullName) AndAlso _
                        (Not ctl.Name.EndsWith(CResourceUtility.NOT_TARGET_SUFFIX)) Then
                    'リソースを設定します。
                    ctl.Text = GetResource(ctl, RootName)
                End If
                'ツールチップのリソースを設定します。
                setResourceToolTip(RootName, ctl, _ToolTip)
                'ListViewの場合
                If ctl.GetType.FullName.Equals("System.Windows.Forms.ListView") = True Then
                    ' A ListView gets only its column headers set, and its child controls are not
                    ' visited.
                    setResourceListView(RootName, CType(ctl, ListView))
                Else  'GroupBoxにリソースを設定した場合、配下のコントロールにもリソースを設定する必要があるため、再起処理を行う
                    ' Child keys keep the form's RootName, so a button inside a GroupBox inside a
                    ' TabPage is still keyed RootName.buttonName. Two controls with the same Name
                    ' in different containers therefore read the same key.
                    SetResource(RootName, ctl.Controls, _ToolTip)
                End If
                '
                MenuName = ""
            Next
        End Sub
        '初期設定
        Public Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing _
                                   , Optional ByVal _Menu As MainMenu = Nothing)
            '初期値
            Dim MenuName As String = ""

            ' This overload does the same walk as the Form overload, but the user control's own
            ' Text and any MenuItem properties are left untouched. Keys start from the user
            ' control's type name, not from the form hosting it.
            Dim RootName As String = _UserControl.GetType.FullName
            '
            'フォームの通名を抽出
            Dim ctl As Control
            '
            For j As Integer = 0 To _UserControl.Controls.Count - 1
                'コントロールを抽出
                ctl = _UserControl.Controls(j)
                If mySetTextControlNameList.Contains(ctl.GetType.FullName) AndAlso _
                        (Not ctl.Name.EndsWith(CResourceUtility.NOT_TARGET_SUFFIX)) Then
                    ctl.Text = GetResource(ctl, RootName)
                End If
                'ツールチップのリソースを設定します。
                setResourceToolTip(RootName, ctl, _ToolTip)
                'ListViewの場合
                If ctl.GetType.FullName.Equals("System.Windows.Forms.ListView") = True Then
                    setResourceListView(RootName, CType(ctl, ListView))
                Else  'GroupBoxにリソースを設定した場合、配下のコントロールにもリソースを設定する必要があるため、再起処理を行う
                    SetResource(RootName, ctl.Controls, _ToolTip)
                End If
                '
                MenuName = ""
            Next
        End Sub


        ''' <summary>
        ''' This recursive worker is shared by both public overloads. A Nothing collection returns
        ''' at once, and an empty collection simply ends the loop, which is what stops the recursion
        ''' at leaf controls.
        ''' </summary>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)
            Dim MenuName As String = ""
            If _controls Is Nothing Then
                Exit Sub
            End If
            Dim ctl As Control
            '
            For j As Integer = 0 To _controls.Count - 1
                'コントロールを抽出
                ctl = _controls(j)
                If mySetTextControlNameList.Contains(ctl.GetType.FullName) AndAlso _
                        (Not ctl.Name.EndsWith(CResourceUtility.NOT_TARGET_SUFFIX)) Then
                    'リソースを設定します。
                    ctl.Text = GetResource(ctl, _RootName)
                End If
                'ツールチップのリソースを設定します。
                setResourceToolTip(_RootName, ctl, _ToolTip)
                'ListViewの場合
                If ctl.GetType.FullName.Equals("System.Windows.Forms.ListView") = True Then
                    setResourceListView(_RootName, CType(ctl, ListView))
                Else  'GroupBoxにリソースを設定した場合、配下のコントロールにもリソースを設定する必要があるため、再起処理を行う
                    SetResource(_RootName, ctl.Controls, _ToolTip)
                End If
                '
                MenuName = ""
            Next
        End Sub

        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As System.Windows.Forms.MenuItem, _
                                ByVal _ToolTip As ToolTip)
            Dim resourceName As String = ""


        End Sub

        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As System.Windows.Forms.Control, _
                                ByVal _ToolTip As ToolTip)
            ' Without a ToolTip component nothing is set here, so callers that pass none get text
            ' only.
            Dim bToolTipSetting As Boolean = True
            If _ToolTip Is Nothing Then
                bToolTipSetting = False
            End If
            'ToolTipの変換対象ならば設定
            If bToolTipSetting = True AndAlso myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
                ' Key example: root App.FMain and control txtName give App.FMain.txtName.ToolTip.
                Dim targetResourceName As String = _parentName + "." + target.Name
                Dim resourceName As String = targetResourceName + ".ToolTip"
                Dim toolTipText As String = CResourceUtility.GetResource(resourceName)
                ' GetResource signals a missing key with a leading underscore, so a missing
                ' tooltip becomes an empty tooltip instead of showing the raw key. Any real
                ' resource text that begins with an underscore is blanked too.
                If toolTipText.StartsWith("_") Then toolTipText = ""
                _ToolTip.SetToolTip(target, toolTipText)

            End If
        End Sub
        ''' <summary>
        ''' Header keys count columns from zero by position; e.g. the third column of lvList on
        ''' App.FMain reads App.FMain.lvList.Col2. Reordering columns in the designer changes which
        ''' text each column gets.
        ''' </summary>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As System.Windows.Forms.ListView)
            Dim resourceName As String
            With _ListView
                For i As Integer = 0 To .Columns.Count - 1
                    'タイトルのリソースを取得
                    resourceName = parentName + "." + _ListView.Name + ".Col" + i.ToString()
                    .Columns(i).Text = GetResource(resourceName)
                    resourceName = ""
                Next
            End With
        End Sub

        '定義ファイルよりリソースを取得します。
        Public Shared Function GetResource(ByVal strResourceCode As String) As String


            ' Keys are written with dots in code but stored with underscores in the resource
            ' table, so App.FMain.btnOk is looked up as App_FMain_btnOk.
            Dim resourceData As String = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))

            ' In Visual Basic, Trim of Nothing yields an empty string. So a missing key and a
            ' blank or whitespace-only value both fall back to the key itself with an underscore
            ' prefix, e.g. "_App.FMain.btnOk", and callers can test for that leading underscore.
            If "".Equals(Trim(resourceData)) Then
                Return "_" + strResourceCode
            Else
                Return resourceData
            End If
        End Function
        ''' <summary>
        ''' メニューリソースを取得します。
        ''' </summary>
        ''' <param name="_form"></param>
        ''' <param name="_MenuName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMenu(ByVal _form As Windows.Forms.Form, _
                                               ByVal _MenuName As String) As String
            ' The key is the form's full type name plus the given menu name, which matches the
            ' keys SetResource uses for MenuItem properties.
            Dim RootName As String = _form.GetType.FullName
            '
            Dim ResourceName As String = RootName + "." + _MenuName
            Return CResourceUtility.GetResource(ResourceName)
        End Function
        ''' <summary>
        ''' メッセージリソースを取得します。
        ''' プラグインとして使用する場合、open-Api用メッセージなど、特殊なIDを使用する必要も
        ''' あり、その水際を可能にするため使用側でnamspace了ID部分を生成した上で呼び出すこと
        ''' とする
        ''' </summary>
        ''' <param name="_MessageId"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            Dim ResourceName As String
            'ワークフロー側Resource互換モード
            'Resourceファイルの中に存在するV1コードであればそのまま読みに行かせる
            If IsV1ResourceID(_MessageId) Then
                ' A five-digit ID such as 12345 is used as the key unchanged. Any other ID, e.g.
                ' E001, gets DEFAULT_NAMESPACE in front before lookup.
                ResourceName = _MessageId
            Else
                ResourceName = CResourceUtility.DEFAULT_NAMESPACE + _MessageId
            End If
            '
            Return CResourceUtility.GetResource(ResourceName)
        End Function
        Public Shared Function GetResourceMessage(ByVal _Sender As Object, _
                                                  ByVal _MessageId As String) As String
            ' The key is the sender's full type name, then .Message., then the ID; e.g. a sender
            ' of type App.FMain and ID E001 give App.FMain.Message.E001. Because a String overload
            ' exists, passing a String as the first argument selects the namespace overload below,
            ' not this one.
            Dim RootName As String = _Sender.GetType.FullName
            '
            Dim ResourceName As String = RootName + ".Message." + _MessageId
            Return CResourceUtility.GetResource(ResourceName)

        End Function

        Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, _
                                                  ByVal _MessageId As String) As String
            Dim ResourceName As String
            ' Nothing and an empty string both select the fixed library prefix, which already ends
            ' in Message, so the key reads ...Message.Message.<id>. Otherwise the key is
            ' baseNameSpace.Message.<id>.
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
                ResourceName = "DRADEVIO.bt.psa.v4.SdkLibV54.Message.Message." + _MessageId
            Else
                ResourceName = baseNameSpace + ".Message." + _MessageId
            End If

            Return CResourceUtility.GetResource(ResourceName)

        End Function

        '定義ファイルより翻訳リソースを取得します。
        Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
            Dim retValue As String
            Try
                ' Unlike GetResource, a missing resource file yields an empty string here, and a
                ' missing key gets no underscore-prefixed fallback.
                retValue = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            Catch ex As System.Resources.MissingManifestResourceException
                'リソースファイルが無い場合
                retValue = ""
            End Try
            Return retValue
        End Function
        ''' <summary>
        ''' プルダウンコントロールに対しコントロール設定用の選択項目を設定します。
        ''' なお、呼び出し側ではリソースファイルに定義された選択項目を作成しておく必要があります
        ''' 設定項目はCCommonSelectItemですので、一足先に作っておいてください。
        ''' </summary>
        ''' <param name="target">設定対象のComboBoxコントロール</param>
        ''' <remarks></remarks>
        Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            ' Each item in itemList must expose public properties named DisplayMember and
            ' ValueMember, because the binding looks up these names on every item.
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub
        ''' <summary>
        ''' リストビューの列の名称(ヘッダー部分)を翻訳するためのリソース文字列を取得します。
        ''' </summary>
        ''' <param name="fullName">リソース文字列を取得したいコントロール幅の名称(クラスの通し名)</param>
        ''' <param name="maxIndex">列数</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
            'ジェネレータで生成されたNamespaceをクラス名称の前に追加します.
            ' このNamespaceの追加はv1からの移行時、特にプラグインへの移行で必要となるので変更しちゃだめです
            Dim ret(maxIndex) As String
            Dim validInput As String
            ' The array has maxIndex + 1 slots because a Visual Basic array bound is the upper
            ' index; maxIndex 2 yields keys Col0 to Col2, and -1 gives an empty array. The prefix
            ' is a fixed v2 namespace, not the caller's namespace.
            For i As Integer = 0 To maxIndex
                validInput = "DRADEVIO.bt.psa.v2." + fullName + ".Col" + i.ToString
                ret(i) = GetResource(validInput)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' The key that reaches the string overload is always the root name, a dot and the
        ''' control's Name, so the same missing-key fallback applies to control text.
        ''' </summary>
        Private Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
            Dim ResourceName As String = ""
            '資源idをコントロールのTagで設定している場合はこちらを優先する
            If IsV1ResourceID(target.Tag) Then
                ResourceName = System.Convert.ToString(target.Tag).Trim
            Else
                ' v2の場合
                ResourceName = sRootNamespace + "." + target.Name
            End If
            ' v2の場合
            ResourceName = sRootNamespace + "." + target.Name
            Dim ret As String = GetResource(ResourceName)
            Return ret
        End Function

        ''' <summary>
        ''' Returns True only when the value, converted to text and trimmed, is exactly five ASCII
        ''' digits. The length check makes the unanchored pattern act as a full match, so " 01234 "
        ''' passes but "1234" and "12a45" fail.
        ''' </summary>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
            If tag Is Nothing Then
                Return False
            End If
            Dim s As String = System.Convert.ToString(tag).Trim
            If s.Length <> 5 Then
                Return False
            End If
            If System.Text.RegularExpressions.Regex.IsMatch(s, "[0-9][0-9][0-9][0-9][0-9]") Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Nothing maps to an empty string instead of throwing. Every dot becomes an underscore and
        ''' nothing else is changed.
        ''' </summary>
        Private Shared Function getNormalizedNamespace(ByVal target As String) As String
            If (target Is Nothing) Then
                Return ""
            Else
                Return target.Replace(".", "_")
            End If
        End Function

    End Class

End Namespace
