' Applies strings from the assembly's resource manager to Windows Forms controls and looks up
' message texts. SetResource walks a form or user control's children depth-first. It sets Text on
' controls whose exact type is in one list and tooltips on those in another, using keys made of
' the root type name, ".", and the control name; ListView columns get ".ColN" keys instead. Every
' lookup goes through GetResource(String), which turns dots into underscores and returns "_" plus
' the key when nothing is found, so a miss shows up as a leading underscore. Both type-name lists
' are filled once in the shared constructor and only read afterwards.
Imports System.Resources
Imports System.Windows.Forms
Imports System.Reflection
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports System.Text


Namespace SdkLibV613.Logger
Public Class CResourceUtility
    Private Shared guiclassNames As ArrayList

    Private Shared myDefault As Boolean
    ''' <summary>
    ''' Exact full type names of controls that get a tooltip; they are compared with
    ''' GetType.FullName, so a class derived from one of these controls does not match.
    ''' </summary>
    Private Shared myToolTipTargetControlNameList As ArrayList = New ArrayList
    ''' <summary>
    ''' Exact full type names whose Text is replaced by a resource string; as with the tooltip list,
    ''' a derived control type is not matched.
    ''' </summary>
    Private Shared mySetTextControlNameList As ArrayList = New ArrayList

    Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV613.Message."
    ''' <summary>
    ''' Controls whose Name ends with this (case-sensitive), e.g. "lblTitle_No", keep their designer
    ''' Text; the suffix does not stop the tooltip step or the descent into their children.
    ''' </summary>
    Private Const NOT_TARGET_SUFFIX As String = "_No"

    ''' <summary>
    ''' Runs once before the class is first used, so both lists are complete before any SetResource
    ''' call reads them.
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

    ''' <summary>
    ''' Formにある全てのコントロールにリソース文字列を適用します
    ''' </summary>
    ''' <param name="_form">[I-]リソース文字列を適用したいForm</param>
    ''' <remarks>
    ''' _Formに配置されている様々なプロパティに対してリソースの値を設定します
    ''' Formに配置されたコントロールを走査し、ボタンに配置されたテキストや各種コントロールのToolTip等を設定します
    ''' （注）以下の方針でリソース設定を行います
    '''       （１）コントロールのTagプロパティに"12345"の様に文字列が設定されている場合は、12345をリソースキーとする
    '''       （２）コントロールのTagプロパティが空の場合は、コントロール名からリソースキーを組み立てる
    '''       （３）事前に決められたコントロール(TextBox、ComboBox、Button等)に対してのみ、ToolTipの設定を行う
    ''' </remarks>
    Public Overloads Shared Sub SetResource( _
        ByVal _form As Form, _
        Optional ByVal _ToolTip As ToolTip = Nothing, _
        Optional ByVal _Menu As MainMenu = Nothing)

        Dim sResName As String
        Dim sParentName As String

        '--------------------------
        '以下を順に行います
        '　１）Form直下のコントロールに設定すべきリソース値を求める
        '　２）ToolTip、Textの設定を行う
        '　　ａ）Formのタイトルを設定
        '　　ｂ）ToolTipの設定
        '　　ｃ）Textの設定
        '　　ｄ）サブコントロールに対して、ＳetResource()を実行する
        '　　ｅ）Menu要素を直下のコントロール（Tab）へトリッキングする
        Dim ctrl As Control
        ' The form's full type name is the root of every key below, e.g. "App.FMain" gives the
        ' title key "App.FMain" and the button key "App.FMain.btnOk".
        sParentName = _form.GetType.FullName
        'ａ）Formのタイトルを設定
        _form.Text = GetResource(sParentName)
        '　　　ｅ）Menu要素を直下のコントロールへ（TabPage）にトリッキングする
        Dim pc As Type = _form.GetType
        ' GetProperties() returns only public properties, so a MenuItem reachable only through a
        ' non-public member is not handled by this loop.
        Dim pciArray() As PropertyInfo = pc.GetProperties()

        Dim propertyName As String
        Dim i As Integer
        For i = 0 To pciArray.Length - 1
            ' Only properties declared exactly as MenuItem match; the key is the form type name
            ' plus the property name, e.g. "App.FMain.mnuFile", and each matching property is
            ' expected to hold a MenuItem instance.
            If pciArray(i).PropertyType Is GetType(System.Windows.Forms.MenuItem) Then
                propertyName = pciArray(i).Name
                CType(pciArray(i).GetValue(_form, Nothing), MenuItem).Text = GetResource(sParentName & "." & propertyName)
            End If
        Next i

        ' Only direct children are handled here; deeper levels come from the recursive
        ' ControlCollection overload, which keeps the form's type name as root, so a button inside
        ' a panel is keyed "App.FMain.btnOk", not by the panel's name.
        For i = 0 To _form.Controls.Count - 1
            ctrl = _form.Controls(i)
            'ｂ）Textの設定
            If mySetTextControlNameList.Contains(ctrl.GetType.FullName) AndAlso Not ctrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                ' When the resource is missing the control shows "_" plus the key, which leaves
                ' untranslated controls visible on screen.
                ctrl.Text = GetResource(ctrl, sParentName)
            End If

            'ｃ）ToolTipの設定
            setResourceToolTip(sParentName, ctrl, _ToolTip)

            'ｄ）サブコントロールに対して、SetResource()を実行する
            If ctrl.GetType.FullName.Equals(GetType(ListView).FullName) Then
                setResourceListView(sParentName, CType(ctrl, ListView))
            Else
                SetResource(sParentName, ctrl.Controls, _ToolTip)
            End If
            sResName = ""
        Next i
    End Sub

    ''' <summary>
    ''' UserControlにある全てのコントロールにリソース文字列を適用します
    ''' </summary>
    ''' <param name="_UserControl">[I-]リソース文字列を適用したいUserControl</param>
    ''' <remarks>
    ''' Formと異なる所として、タイトルはなし
    ''' </remarks>
    Public Overloads Shared Sub SetResource( _
            ByVal _UserControl As UserControl, _
            Optional ByVal _ToolTip As ToolTip = Nothing, _
            Optional ByVal _Menu As MainMenu = Nothing)
        Dim ctrl As Control
        ' Keys are rooted at the user control's own type name rather than at any hosting form, and
        ' no MenuItem pass is made.
        Dim sParentName As String = _UserControl.GetType.FullName
        Dim sResName As String

        Dim i As Integer
        For i = 0 To _UserControl.Controls.Count - 1
            ctrl = _UserControl.Controls(i)
            'ｂ）Textの設定
            If mySetTextControlNameList.Contains(ctrl.GetType.FullName) AndAlso Not ctrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                ctrl.Text = GetResource(ctrl, sParentName)
            End If

            'ｃ）ToolTipの設定
            setResourceToolTip(sParentName, ctrl, _ToolTip)

            'ｄ）サブコントロールに対して、SetResource()を実行する
            If ctrl.GetType.FullName.Equals(GetType(ListView).FullName) Then
                setResourceListView(sParentName, CType(ctrl, ListView))
            Else
                SetResource(sParentName, ctrl.Controls, _ToolTip)
            End If
            sResName = ""
        Next
    End Sub

    ''' <summary>
    ''' Control.ControlCollectionの全てのコントロールにリソース文字列を適用します
    ''' </summary>
    ''' <param name="_RootName">[I-]呼び出し元となるFormやUserControlの名称（"DRADEVIO.v4.sln.SdkLib4.FMain"等）</param>
    ''' <param name="_controls">[I-]呼び出し元となるFormやUserControlに属するControlCollection</param>
    ''' <param name="_ToolTip">[I-]ToolTipコントロール</param>
    ''' <remarks>
    ''' リソースキーは、(1)＋(2)の順で検索する
    ''' （１）「呼び出し元でのリソースキー」＋「。」＋「ControlName」（必須）
    '''    呼び出し元は、FormやUserControlがタイポ
    ''' （２）「呼び出し元でのリソースキー」＋「。」＋「ControlName」＋「.ToolTip」（ToolTip用のリソースが存在する場合に対応）
    ''' </remarks>
    Public Overloads Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)
        ' Guards a Nothing collection; an empty one also ends the recursion because the loop body
        ' never runs.
        If _controls Is Nothing Then
            Return
        End If

        Dim ctrl As Control
        Dim sResName As String
        Dim i As Integer
        ' Each child is processed and then descended into, so the whole tree below the caller is
        ' covered depth-first with one shared _RootName.
        For i = 0 To _controls.Count - 1
            ctrl = _controls(i)
            'ｂ）Textの設定
            If mySetTextControlNameList.Contains(ctrl.GetType.FullName) AndAlso Not ctrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                ctrl.Text = GetResource(ctrl, _RootName)
            End If

            'ｃ）ToolTipの設定
            setResourceToolTip(_RootName, ctrl, _ToolTip)

            'ｄ）サブコントロールに対して、SetResource()を実行する
            If ctrl.GetType.FullName.Equals(GetType(ListView).FullName) Then
                setResourceListView(_RootName, CType(ctrl, ListView))
            Else
                SetResource(_RootName, ctrl.Controls, _ToolTip)
            End If
            sResName = ""
        Next
    End Sub

#Region "1 内部メソッド"
    Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, _
                                           ByVal _ToolTip As ToolTip)
        Dim sResName As String = ""
    End Sub


    Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, _
                                   ByVal _ToolTip As ToolTip)
        Dim bToolTip As Boolean = True
        Dim sResName As String
        ' A Nothing _ToolTip switches the tooltip step off entirely, which is how callers leaving
        ' the optional parameter out skip tooltips.
        If _ToolTip Is Nothing Then
            bToolTip = False
        End If

        'ｃ）ToolTipの設定
        If bToolTip AndAlso myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then
            ' Key example: "App.FMain.btnOk.ToolTip". With no such resource the tooltip
            ' is left empty.
            sResName = _parentName + "." + target.Name
            Dim sToolTipName As String = sResName + ".ToolTip"
            Dim toolTipText As String = GetResource(sToolTipName)
            ' GetResource marks a missing entry with a leading "_", so that marker is cleared; a
            ' real resource text that starts with "_" is cleared as well.
            If toolTipText.StartsWith("_") Then toolTipText = ""
            ' SetToolTip is called even with an empty string, so any earlier tooltip text on the
            ' control is replaced.
            _ToolTip.SetToolTip(target, toolTipText)
        End If
    End Sub
#End Region

    Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)
        Dim sResName As String
        Dim i As Integer

        With _ListView
            'ColumnHeaderへのリソース割当て
            For i = 0 To .Columns.Count - 1
                ' The column index is zero-based and the ListView's Name is used, e.g.
                ' "App.FMain.lvList.Col0" for the first header; a missing entry leaves
                ' "_App.FMain.lvList.Col0" as the header text.
                sResName = parentName + "." + _ListView.Name + ".Col" + i.ToString
                .Columns(i).Text = GetResource(sResName)
                sResName = ""
            Next i
        End With
    End Sub

#Region "2 文字列取得"
    ''' <summary>
    ''' 指定されたコントロール名称からリソースを取得する
    ''' </summary>
    ''' <param name="strResourceCode">[I-]リソースID（"11111"とか"CONTROL_NAME"とか）</param>
    ''' <returns>該当するリソース</returns>
    Public Overloads Shared Function GetResource(ByVal strResourceCode As String) As String
        Dim s As String
        Dim sValue As String

        ' Dots become underscores, so "App.FMain.btnOk" is looked up as the resource name
        ' "App_FMain_btnOk".
        s = getNormalizedNamespace(strResourceCode)
        ' GetString yields Nothing for an absent name; no exception is caught here, unlike
        ' GetResourceTran.
        sValue = My.Resources.Resources.ResourceManager.GetString(s)

        ' Trim turns Nothing into "", so absent, empty and whitespace-only entries all return "_"
        ' plus the original dotted key, e.g. "_App.FMain.btnOk".
        If "".Equals(Trim(sValue)) Then
            Return ("_" + strResourceCode)
        Else
            Return sValue
        End If
    End Function
    ''' <summary>
    ''' Builds "FormType.MenuName", the same key shape SetResource(Form) uses for MenuItem
    ''' properties.
    ''' </summary>
    Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String
        Dim sParentName As String = _form.GetType.FullName
        Dim sResName As String

        sResName = sParentName & "." & _MenuName
        Return GetResource(sResName)
    End Function
#End Region

#Region "3 Message文字列取得"
    ''' <summary>
    ''' Messageの文字列を取得します
    ''' </summary>
    ''' <param name="_MessageId">[I-]Message定義の第1引数指定（MSG00001等）</param>
    ''' <returns>Messageの文字列（エラーが起きた場合は、"[ResourceID] = " + _MessageId + vbCrLf + "Detail = 詳細"を返す）</returns>
    ''' <remarks>
    ''' Message文字列を取得します
    ''' </remarks>
    Public Overloads Shared Function GetResourceMessage(ByVal _MessageId As String) As String
        Dim sResourceID As String

        ' A five-digit ID is the whole key. Any other ID goes under DEFAULT_NAMESPACE, which ends
        ' in a dot: "MSG00001" becomes "DRADEVIO.bt.psa.v4.SdkLibV613.Message.MSG00001".
        If IsV1ResourceID(_MessageId) Then
            sResourceID = _MessageId
        Else
            sResourceID = DEFAULT_NAMESPACE & _MessageId
        End If

        ' Resolved through GetResource, so an unknown ID comes back as "_" plus the full key.
        Return GetResource(sResourceID)

    End Function

    ''' <summary>
    ''' Messageの文字列を取得します
    ''' </summary>
    ''' <param name="_Sender">[I-]Message文字列を取得したいForm等（Message取得時のエラーログに記録されます）</param>
    ''' <param name="_MessageId">[I-]Message定義の第1引数指定（MSG00001等）</param>
    ''' <returns>Messageの文字列（エラーが起きた場合は、"[ResourceID] = " + _MessageId + vbCrLf + "Detail = 詳細"を返す）</returns>
    ''' <remarks>
    ''' Message文字列を取得します
    ''' </remarks>
    Public Overloads Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
        Dim sResName As String
        ' The sender's runtime type name is the prefix, e.g. "App.FMain.Message.MSG00001"; _Sender
        ' must not be Nothing because GetType is called on it.
        Dim sParentName As String = _Sender.GetType.FullName

        sResName = sParentName & ".Message." & _MessageId
        Return GetResource(sResName)
    End Function

    ''' <summary>
    ''' Messageの文字列を取得します
    ''' </summary>
    ''' <param name="baseNameSpace">[I-]ベースとなるNameSpace名（DRADEVIO.bt.psa.v4.SdkLib.Gui.FMain等、括弧部に固定で"Message"が入る）</param>
    ''' <param name="_MessageId">[I-]Message定義の第1引数指定（MSG00001等）</param>
    ''' <returns>Messageの文字列（エラーが起きた場合は、"[ResourceID] = " + _MessageId + vbCrLf + "Detail = 詳細"を返す）</returns>
    ''' <remarks>
    ''' Message文字列を取得します
    ''' </remarks>
    Public Overloads Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
        Dim sResName As String
        ' With two String arguments VB binds this overload rather than the Object one. An empty or
        ' Nothing base falls back to the fixed prefix, giving
        ' "DRADEVIO.bt.psa.v4.SdkLibV613.Message.Message.MSG00001"; otherwise "App.FMain" gives
        ' "App.FMain.Message.MSG00001".
        If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
            sResName = "DRADEVIO.bt.psa.v4.SdkLibV613.Message.Message." & _MessageId
        Else
            sResName = baseNameSpace & ".Message." & _MessageId
        End If

        Return GetResource(sResName)
    End Function
#End Region

#Region "20 トランスクリプト内部処理"
    ''' <summary>
    ''' Unlike GetResource, this returns the raw lookup and never adds the "_" marker: it yields
    ''' Nothing for an absent entry and "" when the resource set itself cannot be found.
    ''' </summary>
    Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
        Dim s As String
        Dim sValue As String

        Try
            s = getNormalizedNamespace(strResourceCode)
            sValue = My.Resources.Resources.ResourceManager.GetString(s)
        Catch ex As MissingManifestResourceException
            sValue = ""
        End Try
        Return sValue
    End Function
#End Region

#Region "21 ComboBoxにサイズ、用紙、操作パネル用の情報をセットする"
    Public Shared Sub setComboBoxItem( _
        ByVal target As System.Windows.Forms.ListControl, _
        ByVal itemList As ArrayList)

        ' DataSource is assigned first and the member names after it; each item in itemList must
        ' expose public properties named "DisplayMember" and "ValueMember" for the binding to
        ' resolve.
        target.DataSource = itemList
        target.DisplayMember = "DisplayMember"
        target.ValueMember = "ValueMember"

    End Sub
#End Region

#Region "22 Resourceからリスト項目名称を取得する"
    ''' <summary>
    ''' リソースからリスト項目名称を取得
    ''' </summary>
    ''' <param name="fullName">コントロールの名称</param>
    Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
        ' The array has maxIndex + 1 entries, Col0 through Col(maxIndex); maxIndex = -1 gives an
        ' empty array. Keys sit under the fixed "DRADEVIO.bt.psa.v2." prefix, not under a caller
        ' type name.
        Dim result(maxIndex) As String
        Dim resourceName As String
        For index As Integer = 0 To maxIndex
            resourceName = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & index.ToString()
            ' Missing titles come back "_"-prefixed, as from every GetResource call.
            result(index) = CResourceUtility.GetResource(resourceName)
        Next
        Return result
    End Function
#End Region


    ''' <summary>
    ''' Builds the key from the root name and the control's Name, e.g. root "App.FMain" and control
    ''' "btnOk" give "App.FMain.btnOk", then resolves it through GetResource(String).
    ''' </summary>
    Private Overloads Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
        Dim s As String
        Dim sValue As String

        If Not IsV1ResourceID(target.Tag) Then
            s = (sRootNamespace + ".") + target.Name
        Else
            s = Convert.ToString(target.Tag).Trim
        End If

        s = sRootNamespace + "." + target.Name
        sValue = GetResource(s)
        Return sValue
    End Function

#Region "99 内部関数群"
    ''' <summary>
    ''' True only when the tag's trimmed text is exactly five ASCII digits: "12345" and " 12345 "
    ''' pass, while "1234", "123456", "12a45" and Nothing give False. The length check makes the
    ''' unanchored pattern cover the whole string.
    ''' </summary>
    Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
        If tag Is Nothing Then Return False

        Dim str As String = Convert.ToString(tag).Trim

        If str.Length <> 5 Then Return False

        If System.Text.RegularExpressions.Regex.IsMatch(str, "[0-9][0-9][0-9][0-9][0-9]") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Nothing maps to an empty name instead of raising; every dot becomes an underscore so dotted
    ''' keys match the underscore-named resource entries.
    ''' </summary>
    Private Shared Function getNormalizedNamespace(ByVal target As String) As String
        If target Is Nothing Then Return ""
        Return target.Replace(".", "_")
    End Function

#End Region

End Class
End Namespace
