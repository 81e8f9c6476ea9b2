' Fills the text of Windows Forms forms, their controls, menus, tooltips and list-view column
' headers from the application's resource table, and builds message strings from that table. A
' resource key is an owner's full type name joined by dots to a member or control name, such as
' "App.FMain.btnOk". GetResource looks each key up with its dots turned into underscores. The
' public SetResource overloads for a form or user control walk only the direct controls and pass
' each child collection to the string-rooted overload. That overload recurses with the same root
' name, so nested controls are keyed under the top-level type name rather than under their
' immediate parent. Which controls get text or a tooltip is decided by exact type names held in
' two shared lists that the static constructor fills once.
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Text.RegularExpressions

Imports Resources = DRADEVIO.bt.psa.v4.My.Resources

Namespace SdkLibV64s.Logger

    ''' <summary>
    '''ログメッセージに表示する文字列を作成するクラス。
    '''</summary>
    Public Class CResourceUtility
        Shared guiclassNames As ArrayList

        ''' <summary>
        ''' VB runs the shared field initializers before this body, so both lists below already
        ''' exist when the Add calls run.
        ''' </summary>
        Shared Sub New()
            guiclassNames = New ArrayList()
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")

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

#Region "変数"
        ''' <summary>
        ''' Debugに固定で切り替える場合はDEBUGにする。
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared myDefault As Boolean

        ''' <summary>
        ''' Holds the exact FullName values of controls that get a tooltip. Contains compares whole
        ''' type-name strings, so a class derived from one of these types does not match.
        ''' </summary>
        Shared myToolTipTargetControlNameList As ArrayList = New ArrayList()
        ''' <summary>
        ''' Also matched by exact type name. TabPage appears in both lists, so a tab page gets both
        ''' a caption and a tooltip.
        ''' </summary>
        Shared mySetTextControlNameList As ArrayList = New ArrayList() 'タイトルをセットする対象のコントロールのリスト

        ''' <summary>
        ''' Ends with a dot so a message id can be appended directly, e.g. "E01" gives
        ''' "DRADEVIO.bt.psa.v4.SdkLibV64s.Message.E01".
        ''' </summary>
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV64s.Message."

        ''' <summary>
        ''' A control whose Name ends with this suffix, such as "lblTitle_No", keeps its designer
        ''' text. It still gets a tooltip, and its children are still processed.
        ''' </summary>
        Private Const NOT_TARGET_SUFFIX As String = "_No"

#End Region

        ''' <summary>
        '''リソースにて設定された文字列をコントロールにセットする。(Form)
        ''' </summary>
        ''' <param name="_Form"></param>
        Public Shared Sub SetResource(ByVal _form As System.Windows.Forms.Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
            ' The form's own caption comes from the key equal to its full type name, e.g.
            ' "App.FMain".
            Dim FormName As String = _form.GetType.FullName
            _form.Text = GetResource(FormName)

            Dim form_class As Type = _form.GetType
            Dim properties() As PropertyInfo = form_class.GetProperties

            Dim propertie As PropertyInfo
            Dim propertieName As String
            For Each propertie In properties
                ' Each public property whose declared type is exactly MenuItem gets the text
                ' stored under FormName.PropertyName; a property mnuFile on App.FMain reads
                ' "App.FMain.mnuFile".
                If propertie.PropertyType Is GetType(System.Windows.Forms.MenuItem) Then
                    propertieName = propertie.Name
                    Dim menu As MenuItem = DirectCast(propertie.GetValue(_form, Nothing), MenuItem)
                    menu.Text = GetResource(FormName & "." & propertieName)
                End If
            Next

            Dim c As Control
            Dim targetSuffix As String
            Dim i As Integer
            ' Only the form's direct controls are walked here. Deeper levels are reached through
            ' the string-rooted overload and are still keyed under the form's name.
            For i = 0 To _form.Controls.Count - 1
                c = _form.Controls.Item(i)
                If mySetTextControlNameList.Contains(c.GetType.FullName) Then

                    If c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        'リソース設定の対象から外す
                    Else
                        c.Text = GetResource(c, FormName)
                    End If
                End If


                setResourceToolTip(FormName, c, _ToolTip)

                ' A ListView has its column headers filled instead of being descended into, so any
                ' controls inside it are not visited.
                If (c.GetType.FullName.Equals("System.Windows.Forms.ListView")) Then
                    setResourceListView(FormName, CType(c, ListView))
                Else
                    '子コントロールに対して同じ処理を行う
                    SetResource(FormName, c.Controls, _ToolTip)
                End If
                targetSuffix = ""
            Next
        End Sub

        ''' <summary>
        '''リソースにて設定された文字列をコントロールにセットする。(UserControl)
        ''' </summary>
        ''' <param name="_UserControl"></param>
        Public Shared Sub SetResource(ByVal _UserControl As System.Windows.Forms.UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
            ' Unlike the Form overload, this leaves the user control's own Text and menus
            ' unchanged. Only its controls are filled, keyed under its full type name.
            Dim UserControlName As String = _UserControl.GetType.FullName

            Dim c As Control
            Dim targetSuffix As String

            Dim i As Integer
            For i = 0 To _UserControl.Controls.Count - 1
                c = _UserControl.Controls.Item(i)
                If mySetTextControlNameList.Contains(c.GetType.FullName) Then

                    If c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        'リソース設定の対象から外す
                    Else
                        c.Text = GetResource(c, UserControlName)
                    End If
                End If

                setResourceToolTip(UserControlName, c, _ToolTip)


                If (c.GetType.FullName.Equals("System.Windows.Forms.ListView")) Then
                    setResourceListView(UserControlName, CType(c, ListView))
                Else
                    '子コントロールに対して同じ処理を行う
                    SetResource(UserControlName, c.Controls, _ToolTip)
                End If
                targetSuffix = ""
            Next
        End Sub

        ''' <summary>
        '''リソースにて設定された文字列をコントロールにセットする
        ''' </summary>
        ''' <param name="_RootName"></param>
        ''' <param name="_controls"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)
            ' A control with no children gives an empty collection, so the loop body never runs
            ' and the recursion stops there.
            If _controls Is Nothing Then
                Return
            End If

            Dim c As Control
            Dim targetSuffix As String
            Dim i As Integer
            For i = 0 To _controls.Count - 1
                c = _controls.Item(i)
                If mySetTextControlNameList.Contains(c.GetType.FullName) Then

                    If c.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        'リソース設定の対象から外す
                    Else
                        c.Text = GetResource(c, _RootName)
                    End If
                End If


                setResourceToolTip(_RootName, c, _ToolTip)


                If (c.GetType.FullName.Equals("System.Windows.Forms.ListView")) Then
                    setResourceListView(_RootName, CType(c, ListView))
                Else

                    '子コントロールに対して同じ処理を行う
                    SetResource(_RootName, c.Controls, _ToolTip)
                End If
                targetSuffix = ""
            Next
        End Sub

        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)
            Dim s As String = ""
        End Sub

        ''' <summary>
        ''' Sets a tooltip only when a ToolTip component was passed and the control's exact type is
        ''' in the tooltip list. The key is Parent.ControlName.ToolTip, e.g.
        ''' "App.FMain.btnOk.ToolTip".
        ''' </summary>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)
            Dim doSetResourceToolTip As Boolean = True
            If _ToolTip Is Nothing Then
                doSetResourceToolTip = False
            End If
            If doSetResourceToolTip AndAlso myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
                Dim name As String = _parentName & "." & target.Name
                Dim toolTipId As String = name & ".ToolTip"
                Dim toolTipText As String = GetResource(toolTipId)
                ' GetResource marks a missing key with a leading underscore, so that case gives an
                ' empty tooltip instead of showing the key. A real entry whose text begins with
                ' "_" is blanked in the same way.
                If toolTipText.StartsWith("_") Then toolTipText = ""
                _ToolTip.SetToolTip(target, toolTipText)
            End If
        End Sub

        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)
            Dim baseId As String

            Dim l As ListView = _ListView
            For idx As Integer = 0 To l.Columns.Count - 1
                ' Column headers are keyed by position: the second column of list lvItems on
                ' App.FMain reads "App.FMain.lvItems.Col1".
                baseId = parentName & "." & _ListView.Name & ".Col" & idx.ToString
                l.Columns(idx).Text = GetResource(baseId)
                baseId = ""
            Next
            l = Nothing
        End Sub

        ''' <summary>
        ''' Looks up the key with its dots turned into underscores. For a missing entry GetString
        ''' returns Nothing, which VB's Trim turns into "". So a missing or blank entry yields "_"
        ''' plus the original key, e.g. "_App.FMain.btnOk", and setResourceToolTip relies on that
        ''' prefix.
        ''' </summary>
        Public Shared Function GetResource(ByVal strResourceCode As String) As String
            Dim s As String = Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))

            If "".Equals(Trim(s)) Then '値がない場合
                Return "_" & strResourceCode
            End If
            Return s
        End Function

        ''' <summary>
        '''リソースを取得する。(メニュー用)
        ''' </summary>
        ''' <param name="_form">現在のフォーム名</param>
        ''' <param name="_MenuName">取得したいメニュー名 ただし「&」をつけないこと</param>
        Public Shared Function GetResourceMenu(ByVal _form As System.Windows.Forms.Form, ByVal _MenuName As String) As String
            Dim ResourceId As String

            ' Builds FormType.MenuName, e.g. "App.FMain.mnuFile", which is the same key
            ' SetResource uses for menu properties.
            Dim FormName As String = _form.GetType.FullName
            ResourceId = FormName & "." & _MenuName

            Return GetResource(ResourceId)
        End Function

        ''' <summary>
        '''リソースを取得する。(メッセージ用)
        ''' </summary>
        ''' <param name="_MessageId">取得したいメッセージID</param>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            Dim ResourceId As String

            ' A five-digit id such as "12345" is used as the key unchanged. Any other id, such as
            ' "E01", is placed after DEFAULT_NAMESPACE.
            If IsV1ResourceID(_MessageId) Then
                ResourceId = _MessageId
            Else
                ResourceId = DEFAULT_NAMESPACE & _MessageId
            End If

            Return GetResource(ResourceId)
        End Function

        Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
            Dim ResourceId As String

            ' The key is the sender's full type name, then ".Message.", then the id, e.g.
            ' "App.FMain.Message.E01". A String first argument binds to the (String, String)
            ' overload below rather than this one, because overload resolution prefers the more
            ' specific parameter type.
            Dim SenderName As String = _Sender.GetType.FullName
            ResourceId = SenderName & ".Message." & _MessageId

            Return GetResource(ResourceId)
        End Function

        ''' <summary>
        '''リソースを取得する。(メッセージ用)
        ''' </summary>
        ''' <param name="_MessageId">取得したいメッセージID</param>
        Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
            Dim ResourceId As String

            ' Nothing or "" falls back to the default namespace.
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
                ResourceId = DEFAULT_NAMESPACE & _MessageId
            Else
                ' For example, "App.Sub" with "E01" gives "App.Sub.Message.E01".
                ResourceId = baseNameSpace & ".Message." & _MessageId
            End If

            Return GetResource(ResourceId)
        End Function

        Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
            Dim s As String
            Try
                s = Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            Catch ex As System.Resources.MissingManifestResourceException
                s = ""
            End Try

            Return s
        End Function

        ''' <summary>
        ''' Binds the list to target. Each element of itemList must expose properties named
        ''' DisplayMember and ValueMember, which supply the shown text and the SelectedValue.
        ''' </summary>
        Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub

        Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
            ' maxIndex is inclusive: 2 gives three titles, keys Col0 to Col2 under the fixed
            ' "DRADEVIO.bt.psa.v2." prefix.
            Dim ret As String() = New String(maxIndex) {}

            Dim baseRId As String
            ' A maxIndex of -1 gives an empty array and performs no lookups.
            For idx As Integer = 0 To maxIndex
                baseRId = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & idx.ToString
                ret(idx) = GetResource(baseRId)
            Next
            Return ret
        End Function


        ''' <summary>
        ''' The key looked up is the root name, a dot and the control's Name; root "App.FMain" and
        ''' control "btnOk" give "App.FMain.btnOk".
        ''' </summary>
        Private Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
            Dim rId As String
            If IsV1ResourceID(target.Tag) Then
                'V1リソースID対応
                rId = Convert.ToString(target.Tag).Trim()
            Else
                rId = sRootNamespace & "." & target.Name
            End If
            rId = sRootNamespace & "." & target.Name
            Dim res As String = GetResource(rId)
            Return res
        End Function

        ''' <summary>
        ''' True only for a value whose trimmed text is exactly five characters, all digits: "01234"
        ''' and " 12345 " pass, while "1234" and "1234a" fail. The length check is what makes the
        ''' unanchored pattern cover the whole string.
        ''' </summary>
        Private Shared Function IsV1ResourceID(ByVal tag) As Boolean
            If tag Is Nothing Then
                Return False
            End If
            Dim s As String = Convert.ToString(tag).Trim()
            If s.Length <> 5 Then
                'リソースIDの長さが違う場合
                Return False
            End If

            If System.Text.RegularExpressions.Regex.IsMatch(s, "[0-9][0-9][0-9][0-9][0-9]") Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Nothing becomes "", and every dot becomes an underscore, so "App.FMain.btnOk" becomes
        ''' "App_FMain_btnOk".
        ''' </summary>
        Private Shared Function getNormalizedNamespace(ByVal target As String) As String
            If target Is Nothing Then
                Return ""
            End If
            Return target.Replace(".", "_")
        End Function

    End Class
End Namespace
