' Localises WinForms screens and messages through a shared ResourceManager over the resource set
' named Resource in the assembly passed to init. init must run before any lookup, because every
' lookup goes through that manager. GetResource asks for the current UI culture, then en-US, and
' finally returns the key itself, so a missing entry shows its key on screen. The setResource
' overloads walk a form's or user control's control tree recursively, building keys from the root
' type's full name and each control's name or Tag, and pass ListViews and tooltips to helpers that
' use the same key scheme. The GetResourceMessage and GetResourceMenu helpers only build keys and
' call GetResource.
Imports System
Imports System.Resources
Imports System.Globalization
Imports System.Reflection
Imports System.Collections
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary

Namespace Localize
''' <summary>
''' resourceの取得、設定を行うクラス
''' </summary>
''' <remarks></remarks>
Public Class CResourceUtility
    ' 設定するコントロール
    Private Shared guiclassNames As ArrayList

    ' 標準のResourceManager
    Private Shared myResourceManager As ResourceManager

    'カルチャー情報（ロケール名）取得
    Private Shared myCultureInfo As CultureInfo = New CultureInfo(CultureInfo.CurrentUICulture.Name)

    'デフォルトのカルチャー情報を生成(EN）
    Private Shared myCultureInfoDefault As CultureInfo = New CultureInfo("en-US")

    ''' <summary>
    ''' While this is False, its initial value, GetResource tries the current UI culture before
    ''' en-US; when True, only en-US is asked.
    ''' </summary>
    Private Shared myDefault As Boolean

    ' プロパティに設定する名前のネームスペース名
    Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.PSA.Message."

    ' ツールチップをセットするコントロールのタイプ名の配列
    Private Shared myToolTipTargetControlNameList As ArrayList = New ArrayList

    ''' <summary>
    ''' Holds exact type full names whose Text setResource replaces. The match is on
    ''' GetType.FullName, so a class derived from one of these types is not matched and keeps its
    ''' own text.
    ''' </summary>
    Private Shared mySetTextControlNameList As ArrayList = New ArrayList

#Region "constructor"
    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub
#End Region

#Region "init"
    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <param name="_Assembly"></param>
    ''' <remarks></remarks>
    Public Shared Sub init(ByVal _Assembly As System.Reflection.Assembly)
        '標準のRessourceManagerを生成
        myResourceManager = New ResourceManager("Resource", _Assembly)
    End Sub
#End Region

#Region "static constructor"
    ''' <summary>
    ''' static constructor
    ''' </summary>
    ''' <remarks></remarks>
    Shared Sub New()
        ' ツールチップをセットするコントロールのタイプ名の配列を生成
        guiclassNames = New ArrayList
        guiclassNames.Add("System.Windows.Forms.Form")

        guiclassNames.Add("System.Windows.Forms.UserControl")
        ' Only controls of these exact types get a tooltip from setResourceToolTip.
        myToolTipTargetControlNameList.Add("System.Windows.Forms.TextBox")
        myToolTipTargetControlNameList.Add("System.Windows.Forms.Button")
        myToolTipTargetControlNameList.Add("System.Windows.Forms.CheckBox")
        myToolTipTargetControlNameList.Add("System.Windows.Forms.RadioButton")
        myToolTipTargetControlNameList.Add("System.Windows.Forms.ComboBox")
        myToolTipTargetControlNameList.Add("System.Windows.Forms.TabPage")
        'メモ
        'TabPage毎にTooltipが設定されていてもTabpage上のコントロールより後に登録されている場合正しく表示出来ない為
        'TabPageも設定対象にしておきます

        mySetTextControlNameList.Add("System.Windows.Forms.Button")
        mySetTextControlNameList.Add("System.Windows.Forms.CheckBox")
        mySetTextControlNameList.Add("System.Windows.Forms.RadioButton")
        mySetTextControlNameList.Add("System.Windows.Forms.GroupBox")
        mySetTextControlNameList.Add("System.Windows.Forms.MenuItem")
        mySetTextControlNameList.Add("System.Windows.Forms.Label")
        mySetTextControlNameList.Add("System.Windows.Forms.ToolBarButton")
        mySetTextControlNameList.Add("System.Windows.Forms.TabPage")

    End Sub
#End Region

#Region "setResource"
    ''' <summary>
    ''' コントロールに対して名前空間に基づきリソース文字列を設定する
    ''' </summary>
    ''' <param name="_form"></param>
    ''' <remarks></remarks>
    Public Shared Sub setResource(ByVal _form As Form, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
        ' ネームスペースの生成
        Dim rootName As String = _form.GetType.FullName
        ' フォームのテキストへ設定
        _form.Text = GetResource(rootName)

        ' すべてのコントロールのテキストへ設定する
        Dim ctrl As Control
        Dim key As String
        ' Every control below the form is keyed with the form's type full name as prefix, not with
        ' the name of the container that holds it.
        For i As Integer = 0 To _form.Controls.Count - 1
            ctrl = _form.Controls(i)
            If (mySetTextControlNameList.Contains(ctrl.GetType.FullName)) Then
                ' 設定するコントロールに定義されている場合のみ設定する

                If ctrl.Tag Is Nothing OrElse Trim(ctrl.Tag).Equals("") Then

                    ' コントロールにタグが未設定の場合、コントロール名をキーとする
                    key = rootName & "." & ctrl.Name
                Else
                    'PSA4.0追加-----------------------------------------------------------------------
                    key = Trim(ctrl.Tag)
                    '---------------------------------------------------------------------------------
                End If
                ' Example: on form type App.MainForm, a Button btnOk with no Tag gets key
                ' App.MainForm.btnOk, even inside a GroupBox, while one tagged Common.Ok gets key
                ' Common.Ok with no prefix.
                ctrl.Text = GetResource(key)

                ' The tooltip key always comes from the control name, even when the Tag supplied
                ' the text key.
                setResourceToolTip(rootName, ctrl, _ToolTip)

            End If
            ' A ListView gets its column headers localised and its child controls are not visited.
            ' Every other control, whether or not its type is listed, is searched recursively for
            ' children.
            If ctrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                setResourceListView(rootName, CType(ctrl, System.Windows.Forms.ListView))
            Else

                '  子コントロールを処理
                setResource(rootName, ctrl.Controls, _ToolTip)

            End If
            key = ""
        Next


    End Sub

    ''' <summary>
    ''' Walks the tree the same way as the Form overload, except that the user control's own Text is
    ''' not set, only that of its children.
    ''' </summary>
    Public Shared Sub setResource(ByVal _UserControl As UserControl, Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)
        ' ネームスペースの生成
        Dim rootName As String = _UserControl.GetType.FullName

        ' すべてのコントロールのテキストへ設定する
        Dim ctrl As Control
        Dim key As String
        For i As Integer = 0 To _UserControl.Controls.Count - 1
            ctrl = _UserControl.Controls(i)
            If (mySetTextControlNameList.Contains(ctrl.GetType.FullName)) Then
                ' 設定するコントロールに定義されている場合のみ設定する

                If ctrl.Tag Is Nothing OrElse Trim(ctrl.Tag).Equals("") Then

                    ' コントロールにタグが未設定の場合、コントロール名をキーとする
                    key = rootName & "." & ctrl.Name
                Else
                    'PSA4.0追加-----------------------------------------------------------------------
                    key = Trim(ctrl.Tag)
                    '---------------------------------------------------------------------------------
                End If
                ctrl.Text = GetResource(key)

                setResourceToolTip(rootName, ctrl, _ToolTip)
            End If
            If ctrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                setResourceListView(rootName, CType(ctrl, System.Windows.Forms.ListView))
            Else

                '  子コントロールを処理
                setResource(rootName, ctrl.Controls, _ToolTip)
            End If
            key = ""
        Next
    End Sub

    ''' <summary>
    ''' コントロールコレクションの子コントロールに対してリソース文字列を設定する
    ''' </summary>
    ''' <param name="_RootName"></param>
    ''' <param name="_controls"></param>
    ''' <remarks></remarks>
    Public Shared Sub setResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)
        ' A Nothing collection ends this branch of the recursion without error; for an empty
        ' collection the loop simply does not run.
        If _controls Is Nothing Then
            Exit Sub
        End If

        Dim ctrl As Control
        Dim key As String
        For i As Integer = 0 To _controls.Count - 1
            ctrl = _controls(i)
            ' This overload passes the root name down unchanged, which is why nested controls
            ' share the top-level prefix.
            If (mySetTextControlNameList.Contains(ctrl.GetType.FullName)) Then
                ' 設定するコントロールに定義されている場合のみ設定する

                If ctrl.Tag Is Nothing OrElse Trim(ctrl.Tag).Equals("") Then
                    ' コントロールにタグが未設定の場合、コントロール名をキーとする
                    key = _RootName & "." & ctrl.Name
                Else
                    'PSA4.0追加-----------------------------------------------------------------------
                    key = Trim(ctrl.Tag)
                    '---------------------------------------------------------------------------------
                End If



                ctrl.Text = GetResource(key)
                ' ツールチップの設定処理を実行
                setResourceToolTip(_RootName, ctrl, _ToolTip)


            End If
            If ctrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                setResourceListView(_RootName, CType(ctrl, System.Windows.Forms.ListView))
            Else

                ' 子コントロールを処理
                setResource(_RootName, ctrl.Controls, _ToolTip)

            End If
            key = ""
        Next

    End Sub
#End Region

#Region "setResourceMenuItem"
    ''' <summary>
    ''' Menuに対してリソース文字列を設定する
    ''' </summary>
    ''' <param name="_parentName"></param>
    ''' <param name="target"></param>
    ''' <param name="_ToolTip"></param>
    ''' <remarks></remarks>
    Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As ToolTip)
        Dim key As String

        key = ""

    End Sub
#End Region

#Region "setResourceToolTip"
    ''' <summary>
    ''' コントロールに対してツールチップを設定する
    ''' </summary>
    ''' <param name="_parentName"></param>
    ''' <param name="target"></param>
    ''' <param name="_ToolTip"></param>
    ''' <remarks></remarks>
    Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As ToolTip)
        ' Without a ToolTip object nothing is set, so the Form and UserControl overloads called
        ' without one localise text only.
        Dim isToolTipEnable As Boolean = True

        If _ToolTip Is Nothing Then
            isToolTipEnable = False 'ツールチップが空の場合ツールチップを設定しない。
        End If

        If isToolTipEnable Then
            If myToolTipTargetControlNameList.Contains(target.GetType.FullName) Then

                Dim key As String

                ' ツールチップが可能なコントロールに対して処理
                key = _parentName & "." & target.Name

                ' タグはコントロール名を採用
                key &= ".ToolTip"

                ' GetResource falls back to the key, so a listed control with no tooltip entry
                ' still gets a tooltip showing its key, such as App.MainForm.btnOk.ToolTip.
                _ToolTip.SetToolTip(target, GetResource(key))
            End If
        End If
    End Sub
#End Region

#Region "setResourceListView"
    ''' <summary>
    ''' ListViewに対してリソース文字列を設定する
    ''' </summary>
    ''' <param name="parentName"></param>
    ''' <param name="_ListView"></param>
    ''' <remarks></remarks>
    Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As System.Windows.Forms.ListView)
        Dim key As String
        With _ListView
            For i As Integer = 0 To .Columns.Count - 1

                ' Headers are keyed by position. Example: the first column of ListView lvData on
                ' App.MainForm uses App.MainForm.lvData.Col0, so reordering columns changes which
                ' text each one gets.
                key = parentName & "." & _ListView.Name & ".Col" & i.ToString()
                .Columns(i).Text = CResourceUtility.GetResource(key)
                key = ""
            Next
        End With
    End Sub
#End Region

#Region "GetResource"

    ''' <summary>
    ''' リソース取得 
    ''' </summary>
    ''' <param name="strResourceCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetResource(ByVal strResourceCode As String) As String
        Dim strResult As String
        ' Defaultは、英語のリソースを返すフラグ
        If Not myDefault Then

            ' 指定されたカルチャー のリソース文字列を取得
            strResult = GetResourceTran(myCultureInfo, strResourceCode)
            ' A missing key comes back as Nothing, which VB's = treats as equal to an empty
            ' string, so it also triggers the en-US lookup.
            If strResult = "" Then

                ' 指定されたカルチャーのリソース文字列が見つからない場合は、デフォルトのカルチャーから取得

                strResult = GetResourceTran(myCultureInfoDefault, strResourceCode)
            End If
        Else
            ' デフォルト（En）にて返す
            strResult = GetResourceTran(myCultureInfoDefault, strResourceCode)
        End If

        ' 対象のキーの指定されたカルチャー、デフォルトのカルチャー が存在しない場合、キー文字列を返す
        If "".Equals(Trim(strResult)) Then
            ' Trim turns a Nothing or whitespace-only result into a blank, so either one makes the
            ' key itself the return value.
            Return strResourceCode
        Else
            Return strResult
        End If
    End Function
#End Region

#Region "GetResourceMenu"
    ''' <summary>
    ''' フォームのタイプフルネームとメニュー名よりリソース文字列を取得する
    ''' </summary>
    ''' <param name="_form"></param>
    ''' <param name="_MenuName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetResourceMenu(ByVal _form As System.Windows.Forms.Form, ByVal _MenuName As String) As String
        Dim [nameSpace] As String

        [nameSpace] = _form.GetType.FullName & "." & _MenuName

        ' Example: menu mnuFile on form type App.MainForm uses key App.MainForm.mnuFile.
        Return GetResource([nameSpace])
    End Function
#End Region

#Region "GetResourceMessage"
    ''' <summary>
    ''' strResourceCode(キー文字列)よりリソース文字列を取得する
    ''' リソース取得：名前空間を自動的に設定する
    ''' </summary>
    ''' <param name="_MessageId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
        ' 名前空間にもとづき、リソース文字列を取得する
        Dim [nameSpace] As String
        ' Example: "E001" gives "DRADEVIO.PSA.Message.E001".
        [nameSpace] = DEFAULT_NAMESPACE & _MessageId

        Return GetResource([nameSpace])
    End Function

    ''' <summary>
    ''' strResourceCode(キー文字列)よりリソース文字列を取得する
    ''' リソース取得：名前空間を自動的に設定する
    ''' </summary>
    ''' <param name="_Sender"></param>
    ''' <param name="_MessageId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
        ' 名前空間にもとづき、senderのタイプフルネームより、リソース文字列を取得する
        Dim [nameSpace] As String = _Sender.GetType.FullName & ".Message." & _MessageId

        ' Example: a sender of type App.MainForm with ID E001 uses key App.MainForm.Message.E001.
        ' _Sender must not be Nothing, because its type is read.
        Return GetResource([nameSpace])
    End Function

    ''' <summary>
    ''' strResourceCode(キー文字列)よりリソース文字列を取得する
    ''' リソース取得：名前空間を自動的に設定する
    ''' </summary>
    ''' <param name="baseNameSpace"></param>
    ''' <param name="_MessageId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
        ' 名前空間にもとづき、baseNameSpaceの存在する場合、baseNameSpaceを利用する
        Dim [nameSpace] As String
        ' Nothing or "" gives "DRADEVIO.PSA.Message.E001" for "E001", as the one-argument overload does.
        If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
            'デフォルト
            [nameSpace] = DEFAULT_NAMESPACE & _MessageId
        Else
            ' Example: base App.Common with ID E001 gives key App.Common.Message.E001.
            [nameSpace] = baseNameSpace & ".Message." & _MessageId
        End If

        Return GetResource([nameSpace])
    End Function

#End Region

#Region "GetResourceTran"
    ''' <summary>
    ''' リソース文字列を取得して返す内部処理
    ''' </summary>
    ''' <param name="objCultureInfo"></param>
    ''' <param name="strResourceCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetResourceTran(ByVal objCultureInfo As CultureInfo, ByVal strResourceCode As String) As String

        Dim stmlStringGet As String
        Try

            ' GetString returns Nothing for a key that is not present. Only a missing resource
            ' set, signalled by MissingManifestResourceException, is turned into a blank here;
            ' other exceptions, including the one raised when init has not run, reach the caller.
            stmlStringGet = myResourceManager.GetString(strResourceCode, objCultureInfo)

            Return stmlStringGet
        Catch mme As MissingManifestResourceException
            Return ""
        End Try
    End Function
#End Region

#Region "ComboBox ListItem設定"
    ''' <summary>
    ''' Binds the list as the control's data source. Each item must expose public properties named
    ''' DisplayMember and ValueMember, which supply the shown text and the selected value.
    ''' </summary>
    Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
        target.DataSource = itemList
        target.DisplayMember = "DisplayMember"
        target.ValueMember = "ValueMember"
    End Sub
#End Region
End Class
End Namespace
