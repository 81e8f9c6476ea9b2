' Shared by SdkLibV71 (163) and SdkLibV74 (134): each compiles this file with its version's symbol.
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Resources
Imports System.Text.RegularExpressions

#If SDKLIBV74 Then
Namespace SdkLibV74.Logger
#Else
Namespace SdkLibV71.Logger
#End If
''' <summary>
''' Fills texts and tooltips of forms, user controls and ListViews from the project resources. Keys
''' are built from type full names and control names, and dots become underscores before lookup.
''' </summary>
Public Class CResourceUtility

#Region "定数"
#If SDKLIBV74 Then
    Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV74.Message."        '特定のキーからリソース値を得る場合の初期化
#Else
    Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV71.Message."        '特定のキーからリソース値を得る場合の初期化
#End If
    Private Const NOT_TARGET_SUFFIX As String = "_No"
    Private Shared guiclassNames As ArrayList
    Private Shared myDefault As Boolean
    Private Shared myToolTipTargetControlNameList As New ArrayList
    Private Shared mySetTextControlNameList As New ArrayList
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Matching is by exact type FullName, so subclasses of these controls are not covered. TabPage
    ''' appears in both lists and gets both text and tooltip.
    ''' </summary>
    Shared Sub New()
        guiclassNames = New ArrayList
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
#End Region

    ''' <summary>
    ''' Formに設定されたリソースIDからリソース文字列を設定します。
    ''' </summary>
    ''' <param name="_form">リソース文字列を反映するForm</param>
    Public Overloads Shared Sub SetResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
        Dim name As String
        Dim namespaceKey As String
        Dim pi() As PropertyInfo
        Dim fieldValue As Object
        Dim cntrl As Control
        ' The form caption key is the form's full type name. Every nested control below also uses
        ' this root rather than its parent control's name, so control names must be unique across
        ' the whole form.
        namespaceKey = _form.GetType.FullName
        _form.Text = GetResource(namespaceKey)

        Dim form_type As Type = _form.GetType
        pi = form_type.GetProperties
        For i As Integer = 0 To (pi.Length - 1)
            ' Only properties typed exactly as MenuItem are handled. The key is
            ' formFullName.PropertyName, and a Nothing property value would throw here.
            If pi(i).PropertyType Is GetType(MenuItem) Then
                name = pi(i).Name
                fieldValue = pi(i).GetValue(_form, Nothing)
                CType(fieldValue, MenuItem).Text = GetResource(namespaceKey & "." & name)
            End If
        Next

        Dim MySetTextControlName As String
        For i As Integer = 0 To _form.Controls.Count - 1
            cntrl = _form.Controls(i)
            MySetTextControlName = cntrl.GetType.FullName
            ' A control whose name ends in "_No" keeps its designer text. Tooltip and child
            ' handling still apply to it.
            If mySetTextControlNameList.Contains(MySetTextControlName) AndAlso Not cntrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                cntrl.Text = GetResource(cntrl, namespaceKey)
            End If
            setResourceToolTip(namespaceKey, cntrl, _ToolTip)
            ' ListView children are not recursed; only its column headers are set.
            If cntrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                setResourceListView(namespaceKey, CType(cntrl, ListView))
            Else
                SetResource(namespaceKey, cntrl.Controls, _ToolTip)
            End If
            Dim ctrlName As String =
            ""
        Next
    End Sub
    Public Overloads Shared Sub SetResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
        Dim cntrl As Control
        Dim MySetTextControlName As String
        Dim namespaceKey As String
        ' Unlike the form overload, the user control's own Text and any menu properties are left
        ' untouched.
        namespaceKey = _UserControl.GetType.FullName
        For i As Integer = 0 To _UserControl.Controls.Count - 1
            cntrl = _UserControl.Controls(i)
            MySetTextControlName = cntrl.GetType.FullName
            If mySetTextControlNameList.Contains(MySetTextControlName) AndAlso Not cntrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                cntrl.Text = GetResource(cntrl, namespaceKey)
            End If
            setResourceToolTip(namespaceKey, cntrl, _ToolTip)
            If cntrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                setResourceListView(namespaceKey, CType(cntrl, ListView))
            Else
                SetResource(namespaceKey, cntrl.Controls, _ToolTip)
            End If
            Dim ctrlName As String =
            ""
        Next
    End Sub
    Public Overloads Shared Sub SetResource(ByVal _RootName As String, _
                                            ByVal _controls As Control.ControlCollection, _
                                            ByVal _ToolTip As ToolTip)
        ' Stops recursion on a Nothing collection. An empty collection just skips the loop.
        If _controls Is Nothing Then Exit Sub
        Dim cntrl As Control
        Dim MySetTextControlName As String
        For i As Integer = 0 To _controls.Count - 1
            cntrl = _controls(i)
            MySetTextControlName = cntrl.GetType.FullName
            If mySetTextControlNameList.Contains(MySetTextControlName) AndAlso Not cntrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                cntrl.Text = GetResource(cntrl, _RootName)
            End If
            setResourceToolTip(_RootName, cntrl, _ToolTip)
            If cntrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                setResourceListView(_RootName, CType(cntrl, ListView))
            Else
                SetResource(_RootName, cntrl.Controls, _ToolTip)
            End If
            Dim ctrlName As String =
            ""
        Next
    End Sub
    Private Overloads Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)
        Dim parentPath As String = ""
    End Sub

    Private Overloads Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)
        Dim canUseToolTip As Boolean = True
        If _ToolTip Is Nothing Then canUseToolTip = False
        If canUseToolTip Then
            ' The tooltip key is root.ControlName.ToolTip, for example "A.FMain.txtIp.ToolTip".
            If myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
                Dim parentName As String = _parentName & "." & target.Name
                Dim controlIDName As String = parentName & ".ToolTip"
                Dim toolTipText As String = GetResource(controlIDName)
                If toolTipText.StartsWith("_") Then toolTipText = ""
                _ToolTip.SetToolTip(target, toolTipText)
            End If
        End If
    End Sub
    ''' <summary>
    ''' ListViewのResource適用処理
    ''' </summary>
    ''' <param name="parentName"></param>
    ''' <param name="_ListView"></param>
    Private Overloads Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)
        Dim lvResourceID As String
        With _ListView
            For I As Integer = 0 To .Columns.Count - 1
                ' Column keys count from zero. A ListView "lvList" with three columns on form
                ' A.FMain uses A.FMain.lvList.Col0 through Col2.
                lvResourceID = parentName & "." & _ListView.Name & ".Col" & I.ToString
                .Columns(I).Text = GetResource(lvResourceID)
                lvResourceID =
                ""
            Next
        End With
    End Sub

    ''' <summary>
    ''' リソース取得処理
    ''' リソースIDを元にリソース文字列を取得します(Common用)
    ''' </summary>
    ''' <param name="strResourceCode">リソース文字列を取得するリソースコード</param>
    ''' <returns>リソース文字列</returns>
    Public Overloads Shared Function GetResource(ByVal strResourceCode As String) As String
        Dim ResourceString As String
        ResourceString = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))

        'リソース値が未設定の場合、キー値を設定
        If String.Empty.Equals(Trim(ResourceString)) Then
            ResourceString = "_" & strResourceCode
        End If
        Return ResourceString

    End Function

    ''' <summary>
    ''' Menu用リソース取得処理
    ''' リソースIDを元にリソース文字列を取得します(Common用)
    ''' </summary>
    ''' <param name="_form">リソース文字列を取得するform</param>
    ''' <param name="_MenuName">リソース文字列を取得するMenu名称</param>
    ''' <returns>リソース文字列</returns>
    Public Overloads Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String
        Dim ResourceString As String
        Dim namespaceKey As String
        Dim resourceId As String

        namespaceKey = _form.GetType.FullName
        resourceId = namespaceKey & "." & _MenuName

        ResourceString = GetResource(resourceId)
        Return ResourceString

    End Function
    ''' <summary>
    ''' メッセージ用リソース取得処理(Common用)
    ''' メッセージIDを元にリソース文字列を取得します(Common用)
    ''' </summary>
    ''' <param name="_MessageId">メッセージID</param>
    ''' <returns>リソース文字列</returns>
    Public Overloads Shared Function GetResourceMessage(ByVal _MessageId As String) As String
        Dim ResourceString As String
        Dim resourceId As String
        ' A five-digit ID is used as the complete key. Any other ID is prefixed with
        ' DEFAULT_NAMESPACE.
        If IsV1ResourceID(_MessageId) Then
            resourceId = _MessageId
        Else
            resourceId = DEFAULT_NAMESPACE & _MessageId
        End If
        ResourceString = GetResource(resourceId)
        Return ResourceString

    End Function

    ''' <summary>
    ''' V1用：メッセージ用リソース取得処理(Common用)
    ''' メッセージIDを元にリソース文字列を取得します(Common用)
    ''' </summary>
    ''' <param name="_Sender">リソースを取得する処理を呼び出しているオブジェクト(Me)</param>
    ''' <param name="_MessageId">メッセージID</param>
    ''' <returns>リソース文字列</returns>
    Public Overloads Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
        Dim ResourceString As String
        Dim namespaceKey As String
        Dim resourceId As String

        ' The key is senderFullName.Message.ID. A String first argument binds to the namespace
        ' overload below instead of this one.
        namespaceKey = _Sender.GetType.FullName
        resourceId = namespaceKey & ".Message." & _MessageId

        ResourceString = GetResource(resourceId)
        Return ResourceString
    End Function
    ''' <summary>
    ''' V1用：メッセージ用リソース取得処理(Common用)
    ''' メッセージIDを元にリソース文字列を取得します。
    ''' </summary>
    ''' <param name="baseNameSpace">リソースを取得する元のName Space</param>
    ''' <param name="_MessageId">メッセージID</param>
    ''' <returns>リソース文字列</returns>
    Public Overloads Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
        Dim ResourceString As String
        Dim resourceId As String

        ' Nothing or an empty namespace falls back to a fixed message namespace.
        If baseNameSpace Is Nothing OrElse baseNameSpace.Equals(String.Empty) = True Then
            resourceId = DEFAULT_NAMESPACE & _MessageId
        Else
            resourceId = baseNameSpace & ".Message." & _MessageId
        End If

        ResourceString = GetResource(resourceId)
        Return ResourceString
    End Function

    ''' <summary>
    ''' Transition用リソース取得処理
    ''' リソースIDを元にリソース文字列を取得します(Transition用)
    ''' </summary>
    ''' <param name="strResourceCode">リソース文字列を取得するリソースコード</param>
    ''' <returns>リソース文字列</returns>
    Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
        Dim ResourceString As String
        ' Unlike GetResource, there is no underscore fallback. A missing manifest gives "", and an
        ' absent key can return Nothing.
        Try
            ResourceString = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
        Catch ex As System.Resources.MissingManifestResourceException
            ResourceString = ""
        End Try

        Return ResourceString

    End Function

    ''' <summary>
    ''' GridにComboBox列を設定した時のアイテムの設定をします
    ''' </summary>
    ''' <param name="target">コンボボックスのアイテムを設定する</param>
    ''' <param name="itemList">値に指定するArrayListはインスタンス化された配列でないといけない！！！
    ''' サンプル
    ''' Dim alMasterList As New ArrayList 'インスタンス化が必要。
    ''' Dim alSelectMasterList As ArrayList = MasterManager.GetMachineMasterSelectList()
    ''' CResourceUtility.setComboBoxItem(Me.id10510CbSelectMaster, alSelectMasterList)
    ''' Id10510TestDupit.IsCheckDate = True
    ''' Id10510TestDupit.Check()
    ''' </param>
    Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
        ' Items must expose properties named DisplayMember and ValueMember.
        target.DataSource = itemList
        target.DisplayMember = "DisplayMember"
        target.ValueMember = "ValueMember"
    End Sub

    ''' <summary>
    ''' ListViewのタイトルリストを作成し返します。
    ''' タイトルはリソースから得ます。
    ''' </summary>
    ''' <param name="fullName">List画面のフルネーム(Namespace名＋.＋クラス名)</param>
    ''' <param name="maxIndex">取得するタイトル数</param>
    ''' <returns>指定された数のタイトルリスト</returns>
    Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
        ' Bounds run from 0 to maxIndex inclusive. maxIndex 3 gives four titles, Col0 to Col3;
        ' maxIndex -1 gives an empty array.
        Dim res(maxIndex) As String
        Dim resKey As String

        For i As Integer = 0 To maxIndex
            ' The fixed prefix is always prepended to fullName.
            resKey = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & i.ToString
            res(i) = GetResource(resKey)
        Next

        Return res

    End Function

    Private Overloads Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
        Dim namespacestr As String
        If IsV1ResourceID(target.Tag) Then
            namespacestr = Convert.ToString(target.Tag).Trim()
        Else
            namespacestr = sRootNamespace & "." & target.Name
        End If

        namespacestr = sRootNamespace & "." & target.Name

        Dim RetValue As String = GetResource(namespacestr)

        Return RetValue
    End Function

    Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
        If tag Is Nothing Then
            Return False
        End If
        Dim value As String = Convert.ToString(tag).Trim()
        ' Length is checked first because the pattern is unanchored. Together the checks accept
        ' exactly five digits: "01234" passes, but "1234" and "012345" do not.
        If value.Length <> 5 Then
            Return False
        End If
        If Regex.IsMatch(value, "[0-9][0-9][0-9][0-9][0-9]") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>正規化して返します</summary>
    ''' <param name="target">正規化対象文字列</param>
    ''' <returns>正規化値</returns>
    Private Shared Function getNormalizedNamespace(ByVal target As String) As String
        If target Is Nothing Then
            Return ""
        End If

        ' For example, "A.FMain.btnOk" becomes "A_FMain_btnOk"; Nothing becomes "".
        Return target.Replace(".", "_")
    End Function
End Class
End Namespace
