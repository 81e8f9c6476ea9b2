' Fills WinForms form and control captions, menu items, tooltips and ListView column headers from
' the project's string resources, and looks up message texts. The public SetResource overloads
' walk the control tree. Each control gets its text from the key "<root type full name>.<control
' name>". When a ToolTip is passed, it also gets a tooltip from that key plus ".ToolTip".
' ListViews get per-column keys instead of being descended into. Every lookup ends in
' GetResource(String), which turns dots into underscores, reads the resource manager and returns
' "_" plus the dotted key when the entry is missing or blank. The type lists that decide which
' controls are touched are filled once by the shared constructor and only read afterwards.
Option Strict Off
Imports System.Text
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Reflection

Namespace SdkLibV69.Logger

    ''' <summary>
    ''' リソース群をラップしたクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CResourceUtility

        ''' <summary>
        ''' V2.0.0.0までのリソースID体系
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared guiclassNames As ArrayList

        ''' <summary>
        ''' デバイスのデフォルト表示に戻します。(未使用)
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared myDefault As Boolean

        ''' <summary>
        ''' ToolTip設定対象とするコントロール名群
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared myToolTipTargetControlNameList As New ArrayList

        ''' <summary>
        ''' テキスト設定対象とするコントロール名群
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared mySetTextControlNameList As New ArrayList

        ''' <summary>
        ''' デフォルトで参照する "Message"リソース下の名前空間
        ''' </summary>
        ''' <remarks></remarks>
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV69.Message."

        ''' <summary>
        ''' オプションサフィックスNo
        ''' </summary>
        ''' <remarks></remarks>
        Private Const NOT_TARGET_SUFFIX As String = "_No"

        ''' <summary>
        ''' Runs once before the first use of any shared member, so the lists below are complete
        ''' before any SetResource call reads them. Matching elsewhere compares the exact type
        ''' FullName, so a class derived from Button is in neither list and keeps its own text and
        ''' tooltip.
        ''' </summary>
        Shared Sub New()

            guiclassNames = New ArrayList
            guiclassNames.Add("System.Windows.Forms.Form")
            guiclassNames.Add("System.Windows.Forms.UserControl")

            ' Controls that receive a tooltip when a ToolTip is passed; TextBox and ComboBox
            ' appear only here, so their Text is never overwritten.
            With myToolTipTargetControlNameList
                .Add("System.Windows.Forms.TextBox")
                .Add("System.Windows.Forms.Button")
                .Add("System.Windows.Forms.CheckBox")
                .Add("System.Windows.Forms.RadioButton")
                .Add("System.Windows.Forms.ComboBox")
                .Add("System.Windows.Forms.TabPage")
            End With
            ' Controls whose Text is replaced from resources. TabPage is in both lists and gets
            ' caption and tooltip; ListView is in neither and is handled by its own branch.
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
        ''' ユーザーコントロールを元に、アサインされているリソースIDをもとにテキストを設定する処理
        ''' （特殊な対応が必要なコントロールのみ）
        ''' </summary>
        ''' <param name="_UserControl"></param>
        ''' <remarks></remarks>
        Overloads Public Shared Sub SetResource(ByVal _UserControl As UserControl,
            Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            Dim key As String

            'まず、UserControlクラスの名前を設定するリソースIDを求めます
            Dim RootName As String = _UserControl.GetType().FullName

            Dim myControl As Control

            ' Only the children are processed: the user control's own Text is left untouched,
            ' unlike the Form overload, and RootName stays the user control's type name for the
            ' whole subtree.
            For index As Integer = 0 To _UserControl.Controls.Count - 1
                myControl = _UserControl.Controls(index)
                If mySetTextControlNameList.Contains(myControl.GetType().FullName) Then

                    'オプション変更等によるUI上の非表示がされているコントロールについては
                    '設定対象外とする
                    If Not myControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        ' With RootName "A.UcPanel" and a Button named "btnRun", the key is
                        ' "A.UcPanel.btnRun", read as resource "A_UcPanel_btnRun"; a missing entry
                        ' shows "_A.UcPanel.btnRun".
                        myControl.Text = GetResource(myControl, RootName)
                    End If
                End If
                ' The tooltip step does not look at the "_No" suffix, so a control skipped for
                ' text can still get a tooltip.
                setResourceToolTip(RootName, myControl, _ToolTip)
                ' The type match is on the exact name, so a class derived from ListView falls to
                ' the Else branch and is recursed into instead of having its columns set.
                If myControl.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(RootName, DirectCast(myControl, ListView))
                Else
                    'ListViewのように特殊なコントロールの場合は抜ける
                    SetResource(RootName, myControl.Controls, _ToolTip)
                End If
                key = ""
            Next

        End Sub

        ''' <summary>
        ''' フォームリソース設定
        ''' </summary>
        ''' <param name="_form"></param>
        ''' <remarks></remarks>
        Overloads Public Shared Sub SetResource(ByVal _form As Form,
            Optional ByVal _ToolTip As ToolTip = Nothing, Optional ByVal _Menu As MainMenu = Nothing)

            Dim myControl As Control
            Dim holder As String
            Dim namespace_ As String
            Dim proInfos As PropertyInfo()

            namespace_ = _form.GetType.FullName
            ' The form caption uses the bare type full name as key, e.g. "A.FMain" read as
            ' "A_FMain".
            _form.Text = GetResource(namespace_)


            Dim tClass As Type = _form.GetType

            ' GetProperties without binding flags returns public properties only, so a MenuItem
            ' reachable through a non-public property is not found here.
            proInfos = tClass.GetProperties

            For index As Integer = 0 To proInfos.Length - 1
                'メニューは動的にアサインすることができないため静的定義なので特殊処理
                If proInfos(index).PropertyType Is GetType(System.Windows.Forms.MenuItem) Then
                    holder = proInfos(index).Name

                    ' The key is form type plus property name, e.g. "A.FMain.mnuFile"; the
                    ' property must hold an item at this point, since Text is set directly on the
                    ' returned value.
                    CType(proInfos(index).GetValue(_form, Nothing), MenuItem).Text = GetResource(namespace_ & "." & holder)
                End If
            Next


            ' Same per-control steps as the UserControl overload, with the form's type full name
            ' as the root for every descendant.
            For idx As Integer = 0 To _form.Controls.Count - 1
                myControl = _form.Controls(idx)

                If mySetTextControlNameList.Contains(myControl.GetType().FullName) Then

                    'オプション変更等によるUI上の非表示がされているコントロールについては
                    '設定対象外とする
                    If Not myControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        myControl.Text = GetResource(myControl, namespace_)
                    End If
                End If
                'ここで読み分けなしのコントロールのリソース設定をする
                setResourceToolTip(namespace_, myControl, _ToolTip)

                If myControl.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    'ListViewのように特殊なコントロールの場合は抜ける
                    setResourceListView(namespace_, DirectCast(myControl, ListView))
                Else
                    ' Recursion passes the root unchanged, so a button inside a panel on "A.FMain"
                    ' is keyed "A.FMain.<button name>" without the panel's name; control names
                    ' must differ across the whole form for keys not to clash.
                    SetResource(namespace_, myControl.Controls, _ToolTip)
                End If
                holder = ""
            Next

        End Sub

        ''' <summary>
        ''' フォーム内の指定されたコントロールコレクションに対して、コントロールグ
        ''' </summary>
        ''' <param name="_RootName"></param>
        ''' <param name="_controls"></param>
        ''' <remarks></remarks>
        Overloads Public Shared Sub SetResource(ByVal _RootName As String,
            ByVal _controls As System.Windows.Forms.Control.ControlCollection,
            ByVal _ToolTip As ToolTip)


            ' Guards the recursion; an empty collection just skips the loop, so leaf controls
            ' return without work.
            If _controls Is Nothing Then
                Exit Sub
            End If
            Dim holder As String
            Dim myControl As Control

            For idx As Integer = 0 To _controls.Count - 1
                myControl = _controls(idx)
                If mySetTextControlNameList.Contains(myControl.GetType().FullName) Then

                    'オプション変更等によるUI上の非表示がされているコントロールについては
                    '設定対象外とする
                    If Not myControl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                        myControl.Text = GetResource(myControl, _RootName)
                    End If
                End If
                setResourceToolTip(_RootName, myControl, _ToolTip)
                If myControl.GetType().FullName.Equals("System.Windows.Forms.ListView") Then
                    'ListViewのように特殊なコントロールの場合は抜ける
                    setResourceListView(_RootName, DirectCast(myControl, ListView))
                Else
                    SetResource(_RootName, myControl.Controls, _ToolTip)
                End If
                holder = ""
            Next

        End Sub

        ''' <summary>
        ''' メインメニューのアイテムに対してテキスト設定を行います
        ''' </summary>
        ''' <param name="_parentName"></param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As System.Windows.Forms.MenuItem,
            ByVal _ToolTip As System.Windows.Forms.ToolTip)
            Dim key As String = ""

        End Sub


        ''' <summary>
        ''' ToolTip設定を行います
        ''' </summary>
        ''' <param name="_ToolTip"></param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, _
            ByVal target As Control, _
            ByVal _ToolTip As ToolTip)

            Dim key As String
            Dim toolTipKey As String
            Dim isSetToolTip As Boolean = True

            ' Without a ToolTip no SetToolTip call is made, so tooltips already assigned elsewhere
            ' are kept.
            If _ToolTip Is Nothing Then
                isSetToolTip = False
            End If

            'ToolTipリソース設定は、ToolTipコントロールnullでないの時実施する
            If isSetToolTip Then

                'フォームレベルのコントロール処理
                If myToolTipTargetControlNameList.Contains(target.GetType().FullName) Then
                    ' Example: parent "A.FMain" and control "txtIp" give "A.FMain.txtIp.ToolTip",
                    ' read as "A_FMain_txtIp_ToolTip". A missing entry leaves the tooltip
                    ' empty.
                    key = _parentName & "." & target.Name
                    toolTipKey = key & ".ToolTip"
                    Dim toolTipText As String = GetResource(toolTipKey)
                    ' Any text starting with "_" is cleared, including a stored entry that itself
                    ' begins with an underscore, because that prefix is how GetResource marks a
                    ' missing key.
                    If toolTipText.StartsWith("_") Then toolTipText = ""
                    _ToolTip.SetToolTip(target, toolTipText)
                End If

            End If
        End Sub

        ''' <summary>
        ''' ListViewにリソースを設定します。
        ''' </summary>
        ''' <param name="parentName"></param>
        ''' <param name="_ListView"></param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As ListView)

            Dim key As String
            With _ListView
                Dim jdx As Integer
                ' Columns are keyed by position: ListView "lvLog" on "A.FMain" gives
                ' "A.FMain.lvLog.Col0", "A.FMain.lvLog.Col1" and so on, so reordering columns
                ' moves captions with the index, not with the column.
                For jdx = 0 To .Columns.Count - 1
                    key = parentName & "." & _ListView.Name & ".Col" & jdx.ToString
                    .Columns(jdx).Text = GetResource(key)
                    key = ""
                Next
            End With

        End Sub

#Region "リソース取得イディオムの実装"

        ''' <summary>
        ''' GetResourceLegacyメソッドの様式で、指定されたリソースIDを持つテキストのリソース値を取得する。
        ''' GetObjectメソッドとのI/Fマッピングを実装し、、切り替え可能な仮想メソッドを提供する。
        ''' </summary>
        ''' <param name="strResourceCode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetResource(ByVal strResourceCode As String) As String
            Dim resTxt As String
            ' GetString without a culture argument uses the current UI culture; a Nothing from a
            ' missing name becomes "" through VB Trim, so missing, empty and whitespace-only
            ' entries all take the fallback below.
            resTxt = My.Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            If "".Equals(Trim(resTxt)) Then
                ' The fallback keeps the original dotted key, e.g. "_A.FMain.btnOk", so the
                ' missing id shows on screen; setResourceToolTip relies on this leading
                ' underscore.
                Return "_" & strResourceCode
            End If
            Return resTxt
        End Function

        ''' <summary>
        ''' メニューリソースを参照取得します。
        ''' </summary>
        ''' <param name="_form"></param>
        ''' <param name="_MenuName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMenu(ByVal _form As Form, ByVal _MenuName As String) As String
            Dim ns As String
            Dim resId As String
            ns = _form.GetType.FullName
            ' Same key shape that SetResource(Form) uses for menu properties, so "mnuFile" on
            ' "A.FMain" reads "A_FMain_mnuFile".
            resId = ns & "." & _MenuName
            Return GetResource(resId)

        End Function

        ''' <summary>
        '''1）メッセージリソースID（5桁）
        ''' 　設定元１）ロジックコード
        ''' 　設定元２）ログコード（apache log4net）
        ''' </summary>
        ''' <param name="_MessageId"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            Dim ns As String
            ' A trimmed five-digit id such as "10234" is looked up as it stands. Anything else,
            ' e.g. "E001", becomes "DRADEVIO.bt.psa.v4.SdkLibV69.Message.E001".
            If IsV1ResourceID(_MessageId) Then
                ns = _MessageId
            Else
                ns = DEFAULT_NAMESPACE & _MessageId
            End If
            Return GetResource(ns)
        End Function

        ''' <summary>
        '''２）各プラグイン上で使用するメッセージリソースID（フルパスコードで記述）
        ''' 　設定元１）ロジックコード
        ''' 　設定元２）ログコード（apache log4net）
        ''' </summary>
        ''' <param name="_Sender"></param>
        ''' <param name="_MessageId"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetResourceMessage(ByVal _Sender As Object, _
             ByVal _MessageId As String) As String
            ' Uses the runtime type of the sender, so an object of type "A.Plugin.Main" with id
            ' "E01" reads "A_Plugin_Main_Message_E01"; a Nothing sender fails at GetType.
            Dim ns As String = _Sender.GetType().FullName
            ns = ns & ".Message." & _MessageId
            Return GetResource(ns)
        End Function

        Public Overloads Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String
            Dim ns As String
            ' Nothing and "" both select the fixed base, giving
            ' "DRADEVIO.bt.psa.v4.SdkLibV69.Message.Message.E01" for id "E01", with "Message."
            ' twice, unlike the single-argument overload, which adds it once.
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
                ns = "DRADEVIO.bt.psa.v4.SdkLibV69.Message.Message." & _MessageId
            Else
                ns = baseNameSpace & ".Message." & _MessageId
            End If
            Return GetResource(ns)
        End Function

        ''' <summary>
        ''' GetResourceLegacyメソッドの様式で、指定されたリソースIDを持つテキストのリソース値を取得する。
        ''' GetObjectメソッドとのI/Fマッピングを実装し、、切り替え可能な仮想メソッドを提供する。
        ''' </summary>
        ''' <param name="strResourceCode"></param>
        ''' <returns></returns>
        ''' <remarks>テスト用メソッドです。使わないでください。</remarks>
        Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String
            Dim resTxt As String
            Try
                ' Unlike GetResource, a missing name is not replaced with "_" plus the key; only a
                ' MissingManifestResourceException is mapped to "".
                resTxt = My.Resources.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            Catch ex As MissingManifestResourceException
                resTxt = ""
            End Try
            Return resTxt

        End Function
#End Region

        ''' <summary>
        ''' コンボボックス（ListControl）にデータオブジェクトを設定します。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="itemList"></param>
        ''' <remarks></remarks>
        Public Shared Sub setComboBoxItem(ByVal target As ListControl,
            ByVal itemList As ArrayList)

            ' Designerがkey値などのセットを差別化できないため、データソースおよび表示の指定はコード内で行う 
            target.DataSource = itemList
            ' Binding by these fixed names means every element of itemList must expose public
            ' properties named DisplayMember and ValueMember.
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub

        ''' <summary>
        ''' 全てのコントロール文字列をリソース参照するガイドラインに基づき、ListViewコントロールのカラームを取得する場合、
        ''' フルリソースに基づき、ただ一行で、指定されたKey情報を元にリソースデータを取得することができるメソッド
        ''' </summary>
        ''' <param name="fullName"></param>
        ''' <param name="maxIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetListViewColumnTitleList(ByVal fullName As String,
            ByVal maxIndex As Integer) As String()

            ' VB array bounds are inclusive, so maxIndex 2 yields three titles Col0 to Col2, and
            ' maxIndex -1 yields an empty array with no lookups.
            Dim str(maxIndex) As String

            Dim sKey As String
            For idx As Integer = 0 To maxIndex
                ' Keys here use the fixed "DRADEVIO.bt.psa.v2." prefix, so fullName is the part
                ' that follows it.
                sKey = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & idx.ToString
                ' For example, fullName "Plugin.FList.lvData" and idx 1 read resource
                ' "DRADEVIO_bt_psa_v2_Plugin_FList_lvData_Col1".
                str(idx) = GetResource(sKey)
            Next
            Return str
        End Function

#Region "privateメソッド群"

        Private Overloads Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
            Dim sKey As String
            If IsV1ResourceID(target.Tag) Then
                sKey = Convert.ToString(target.Tag).Trim
            Else
                sKey = sRootNamespace & "." & target.Name
            End If
            ' The key that reaches GetResource is root plus control name, whatever the Tag holds:
            ' root "A.FMain" and Name "btnOk" give "A.FMain.btnOk".
            sKey = sRootNamespace & "." & target.Name
            Dim s As String = GetResource(sKey)
            Return s
        End Function

        ''' <summary>
        ''' V1アサインリソースIDかどうかを判定します
        ''' </summary>
        ''' <param name="tag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean

            If tag Is Nothing Then
                Return False
            End If
            Dim s As String = Convert.ToString(tag).Trim
            ' Trimming comes before the length test, so " 12345 " qualifies; with exactly five
            ' characters the unanchored pattern matches only when all five are digits, so "01234"
            ' passes and "1234a" does not.
            If Not s.Length = 5 Then
                Return False
            End If
            If System.Text.RegularExpressions.Regex.IsMatch(s, "[0-9][0-9][0-9][0-9][0-9]") Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' レジストリ上の名前空間情報を "." から "_" への置き換えで正規化します。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function getNormalizedNamespace(ByVal target As String) As String
            If target Is Nothing Then
                Return ""
            End If
            ' Every dot becomes an underscore, so "A.FMain.btnOk" is looked up as "A_FMain_btnOk";
            ' Nothing becomes "".
            Return target.Replace(".", "_")
        End Function
#End Region

    End Class
End Namespace
