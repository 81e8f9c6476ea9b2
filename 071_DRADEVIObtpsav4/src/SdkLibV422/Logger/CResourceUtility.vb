' Resolves localized UI text from the project resource table and pushes it into forms, user
' controls, menus, tooltips and list view columns, and looks up message strings by ID. Every
' lookup goes through GetResource, which turns a dotted key into an underscore key, asks
' My.Resources.ResourceManager, and returns the key itself prefixed with "_" when the entry is
' missing or blank. The SetResource overloads walk a form or user control and recurse through each
' nested ControlCollection. Controls are always keyed by the root window's type name plus the
' control's own Name, so nesting depth does not change a key. The shared type-name lists filled by
' the shared constructor decide which controls get Text and which get tooltips.
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Text.RegularExpressions


Namespace SdkLibV422.Logger

#Region " CResourceUtility "

    ''' <summary>
    ''' フォームリソースユーティリティクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CResourceUtility

        Private Shared guiclassNames As System.Collections.ArrayList
        Private Shared myDefault As Boolean
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.SdkLibV422.Message."
        ''' <summary>
        ''' A control whose Name ends with this suffix keeps its designer Text during SetResource,
        ''' but it still receives a tooltip.
        ''' </summary>
        Private Const NOT_TARGET_SUFFIX As String = "_No"
        ''' <summary>
        ''' Full type names of controls that receive a tooltip, compared by exact string equality
        ''' with GetType.FullName, so a class derived from TextBox or Button does not match.
        ''' </summary>
        Private Shared myToolTipTargetControlNameList As New System.Collections.ArrayList
        ''' <summary>
        ''' Full type names of controls whose Text is replaced, matched the same exact way as the
        ''' tooltip list, so derived control types are skipped.
        ''' </summary>
        Private Shared mySetTextControlNameList As New System.Collections.ArrayList

#Region " コンストラクタ "

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()

            ' The shared constructor runs once, before the class is first used, so both lists are
            ' complete before any SetResource call reads them.
            guiclassNames = New System.Collections.ArrayList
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

#Region " ■□ 外部API ■□ "

#Region " フォーム設定 "

        ''' <summary>
        ''' フォームビューにリソース値を設定する
        ''' </summary>
        ''' <param name="_form">対象フォーム</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub SetResource(ByVal _form As System.Windows.Forms.Form, Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)

            ' The form's full type name is the prefix of every key on it. For a form of type
            ' App.FMain, the title comes from key App.FMain, which is looked up as App_FMain.
            Dim sRootNamespace As String = _form.GetType().FullName
            _form.Text = GetResource(sRootNamespace)


            Dim ctrl As System.Windows.Forms.Control
            Dim st2 As String
            Dim t As Type = _form.GetType()
            ' GetProperties returns only public properties, and the Is test needs the declared
            ' type to be exactly MenuItem. The property name becomes the key suffix, so mnuFile
            ' reads App.FMain.mnuFile.
            Dim prps() As PropertyInfo = t.GetProperties()
            Dim i, j As Integer
            For i = 0 To prps.Length - 1
                If prps(i).PropertyType Is GetType(MenuItem) Then
                    st2 = prps(i).Name
                    Dim mi As MenuItem = DirectCast(prps(i).GetValue(_form, Nothing), MenuItem)

                    mi.Text = GetResource(sRootNamespace & "." & st2)
                End If
            Next

            ' Only the form's direct children are visited here. Deeper levels are reached through
            ' the recursive SetResource call, which passes sRootNamespace unchanged, so a button
            ' btnOk inside a GroupBox still uses key App.FMain.btnOk.
            For j = 0 To _form.Controls.Count - 1
                ctrl = _form.Controls.Item(j)
                ' GetResource(ctrl, ...) takes the key from the control's Tag instead of its Name
                ' when the Tag holds a five-digit ID.
                If mySetTextControlNameList.Contains(ctrl.GetType.FullName) AndAlso Not ctrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    ctrl.Text = CResourceUtility.GetResource(ctrl, sRootNamespace)
                End If

                setResourceToolTip(sRootNamespace, ctrl, _ToolTip)

                ' ListView is matched by exact type name. A ListView gets its column headers set
                ' and its child controls are not walked; every other control, including one with
                ' no children, is passed down to the collection overload.
                If ctrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    Dim target As ListView = DirectCast(ctrl, ListView)
                    setResourceListView(sRootNamespace, target)
                Else
                    SetResource(sRootNamespace, ctrl.Controls, _ToolTip)
                End If
                st2 = ""
            Next j
        End Sub

#End Region

#Region " ユーザーコントロール設定 "

        ''' <summary>
        ''' ユーザーコントロールビューにリソース値を設定する
        ''' </summary>
        ''' <param name="_UserControl">対象フォーム</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub SetResource(ByVal _UserControl As System.Windows.Forms.UserControl, Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)

            ' Unlike the form overload, this one does not set the user control's own Text and does
            ' not scan menu properties. The prefix is the user control's type name, so that user
            ' control gets the same keys on whichever form hosts it.
            Dim sRootNamespace As String = _UserControl.GetType().FullName

            Dim ctrl As System.Windows.Forms.Control
            Dim st2 As String
            Dim j As Integer
            For j = 0 To _UserControl.Controls.Count - 1
                ctrl = _UserControl.Controls.Item(j)
                If mySetTextControlNameList.Contains(ctrl.GetType.FullName) AndAlso Not ctrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    ctrl.Text = CResourceUtility.GetResource(ctrl, sRootNamespace)
                End If
                setResourceToolTip(sRootNamespace, ctrl, _ToolTip)

                If ctrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    Dim target As ListView = DirectCast(ctrl, ListView)
                    setResourceListView(sRootNamespace, target)
                Else
                    SetResource(sRootNamespace, ctrl.Controls, _ToolTip)
                End If
                st2 = ""
            Next j
        End Sub

#End Region

#Region " コントロールコレクション設定 "

        ''' <summary>
        ''' フォーム,ユーザーコントロール内定義の コントロールにリソース値を設定する
        ''' </summary>
        ''' <param name="_controls">設定対象のコントロールコレクション</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As System.Windows.Forms.Control.ControlCollection, ByVal _ToolTip As System.Windows.Forms.ToolTip)
            ' This is where recursion stops when there is no child collection; a control with zero
            ' children simply runs the loop zero times.
            If _controls Is Nothing Then
                Exit Sub
            End If
            Dim ctrl As System.Windows.Forms.Control
            Dim st2 As String

            Dim i As Integer
            For i = 0 To _controls.Count - 1
                ctrl = _controls.Item(i)
                If mySetTextControlNameList.Contains(ctrl.GetType.FullName) AndAlso Not ctrl.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    ctrl.Text = CResourceUtility.GetResource(ctrl, _RootName)
                End If

                setResourceToolTip(_RootName, ctrl, _ToolTip)

                If ctrl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    Dim target As ListView = DirectCast(ctrl, ListView)
                    setResourceListView(_RootName, target)
                Else
                    SetResource(_RootName, ctrl.Controls, _ToolTip)
                End If
                st2 = ""
            Next
        End Sub

#End Region

#Region " MenuItem設定 "

        ''' <summary>
        ''' 単一の MenuItem にリソース値を設定する
        ''' </summary>
        ''' <param name="target">MenuItem</param>
        ''' <remarks>
        ''' </remarks>
        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As System.Windows.Forms.MenuItem, ByVal _ToolTip As System.Windows.Forms.ToolTip)
            Dim st2 As String
            st2 = ""
        End Sub

#End Region

#Region " ToolTip設定 "

        ''' <summary>
        ''' コントロールに任意のツールチップを定義する
        ''' </summary>
        ''' <param name="target">ユーザーコントロールタイプコントロール</param>
        ''' <param name="_ToolTip">対象フォームのToolTipコントロール</param>
        ''' <remarks>
        ''' </remarks>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As System.Windows.Forms.Control, ByVal _ToolTip As System.Windows.Forms.ToolTip)
            Dim canToolTip As Boolean = True
            If _ToolTip Is Nothing Then
                canToolTip = False
            End If
            ' Nothing is set without a ToolTip. A missing resource leaves the tooltip empty.
            If canToolTip AndAlso (myToolTipTargetControlNameList.Contains(target.GetType.FullName)) Then
                ' The key is the root name, the control Name and ".ToolTip", for example
                ' App.FMain.txtUser.ToolTip, looked up as App_FMain_txtUser_ToolTip. Unlike Text,
                ' the tooltip ignores Tag IDs and the "_No" suffix.
                Dim toolTipText As String = GetResource(_parentName & "." & target.Name & ".ToolTip")
                ' Only the first character is tested, so a stored tooltip that itself begins with
                ' "_" is blanked the same way a miss is.
                If toolTipText.StartsWith("_") Then toolTipText = ""
                _ToolTip.SetToolTip(target, toolTipText)
            End If


        End Sub

#End Region

#Region " ListView再帰設定 "

        ''' <summary>
        ''' ListViewのカラム名にリソース値を設定する
        ''' </summary>
        ''' <param name="_ListView">対象のListViewオブジェクト</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As System.Windows.Forms.ListView)

            Dim int2 As Integer
            Dim target As System.Windows.Forms.ListView
            target = _ListView
            Dim st2 As String
            ' Column i is keyed as root name, list view Name, ".Col" and the index, so the second
            ' column of lvList on App.FMain uses App.FMain.lvList.Col1. A list view with no
            ' columns causes no lookups.
            For int2 = 0 To target.Columns.Count - 1
                st2 = parentName & "." & _ListView.Name & ".Col" & int2.ToString()
                target.Columns(int2).Text = GetResource(st2)
                st2 = ""
            Next
            target = Nothing
        End Sub
#End Region

#Region " リソース文字列取得 "

        ''' <summary>
        ''' リソース文字列を取得する
        ''' </summary>
        ''' <param name="strResourceCode">リソースコード</param>
        ''' <returns>リソース文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResource(ByVal strResourceCode As String) As String

            Dim strReturn As String

            ' GetString returns Nothing for an absent key, and VB's Trim turns Nothing into an
            ' empty string. Because of that, an absent entry and a whitespace-only entry both take
            ' the fallback below.
            strReturn = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            If "".Equals(Trim(strReturn)) Then
                ' The fallback keeps the dotted original key. A miss on App.FMain.btnOk yields
                ' "_App.FMain.btnOk", which puts the missing key on screen and is the marker
                ' setResourceToolTip tests for.
                strReturn = "_" & strResourceCode
            End If
            Return strReturn

        End Function

        ''' <summary>
        ''' メニューリソース文字列取得
        ''' </summary>
        ''' <param name="_form">対象フォーム</param>
        ''' <param name="_MenuName">メニュー項目名</param>
        ''' <returns>リソース文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMenu(ByVal _form As System.Windows.Forms.Form, _
                                               ByVal _MenuName As String) As String

            Dim sRootNamespace As String = _form.GetType().FullName
            ' Uses the same key shape as the menu items found by SetResource, so form App.FMain
            ' with menu name mnuFile reads App.FMain.mnuFile.
            Dim [NameSpace] As String = sRootNamespace & "." & _MenuName
            Return GetResource([NameSpace])

        End Function


        ''' <summary>
        ''' メッセージリソース文字列取得 エラー通知用
        ''' </summary>
        ''' <param name="_MessageId">メッセージID</param>
        ''' <returns>リソース文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            ' A five-digit ID such as 12345 is used as the key as it is. Any other ID gets
            ' DEFAULT_NAMESPACE in front, so E01 becomes
            ' DRADEVIO.bt.psa.v4.SdkLibV422.Message.E01.
            Dim [NameSpace] As String
            '持たせている文字列がv1のままか否かを判定
            If IsV1ResourceID(_MessageId) Then
                [NameSpace] = _MessageId
            Else
                [NameSpace] = DEFAULT_NAMESPACE & _MessageId
            End If
            Return GetResource([NameSpace])

        End Function


        ''' <summary>
        ''' メッセージリソース文字列取得
        ''' </summary>
        ''' <param name="_Sender">Form名</param>
        ''' <param name="_MessageId">メッセージID</param>
        ''' <returns>リソース文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String

            ' The sender's runtime type name is the prefix, so a sender of type App.FMain with ID
            ' E01 reads App.FMain.Message.E01. _Sender must not be Nothing, because GetType is
            ' called on it.
            Dim sRootNamespace As String = _Sender.GetType().FullName
            Dim [NameSpace] As String = sRootNamespace & ".Message." & _MessageId
            Return GetResource([NameSpace])

        End Function

        ''' <summary>
        ''' メッセージリソース文字列取得
        ''' </summary>
        ''' <param name="baseNameSpace">Form名</param>
        ''' <param name="_MessageId">メッセージID</param>
        ''' <returns>リソース文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String

            Dim [nameSpace] As String
            ' Nothing and "" both fall back to a fixed prefix in which Message appears twice, so
            ' ID E01 reads DRADEVIO.bt.psa.v4.SdkLibV422.Message.Message.E01. The one-argument
            ' overload uses a single Message segment instead.
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
                [nameSpace] = "DRADEVIO.bt.psa.v4.SdkLibV422.Message.Message." & _MessageId
            Else
                [nameSpace] = baseNameSpace & ".Message." & _MessageId
            End If
            Return GetResource([nameSpace])

        End Function
        ''' <summary>
        ''' リソースファイルから文字列を取得する際に
        ''' <para>エラー(MissingManifestResourceException)が発生した場合は空文字列で返す</para>
        ''' </summary>
        ''' <param name="strResourceCode">リソースコード</param>
        ''' <returns>リソース文字列(例外が発生した場合は空文字)</returns>
        ''' <remarks></remarks>
        Private Shared Function GetResourceTran(ByVal strResourceCode As String) As String

            Dim strReturn As String

            Try
                ' Unlike GetResource, this has no blank check and no "_" fallback, so an absent
                ' key gives Nothing. Only MissingManifestResourceException becomes ""; any other
                ' exception propagates.
                strReturn = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
            Catch ex As System.Resources.MissingManifestResourceException

                strReturn = ""
            End Try
            Return strReturn

        End Function

#End Region

#Region " ComboBox用アイテム設定 "

        ''' <summary>
        ''' ComboBox用アイテム設定
        ''' </summary>
        ''' <param name="target">設定先ListControl</param>
        ''' <param name="itemList">コンボボックスへ設定するアイテムリスト</param>
        ''' <remarks></remarks>
        Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            ' Each item in itemList must expose public properties named DisplayMember and
            ' ValueMember, because those names are bound as member paths. The data source is
            ' assigned first and the member names after it.
            target.DataSource = itemList
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub

#End Region

#Region " ListView Column設定 "

        ''' <summary>
        ''' リストビュー行のタイトル文字列を取得
        ''' </summary>
        ''' <param name="fullName">ListViewカラムリソースツリーのリソースID値</param>
        ''' <param name="maxIndex">カラムリソースコードの最大数</param>
        ''' <returns>タイトル文字列配列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
            Dim retString As String
            Dim resultList As String()
            ' ReDim takes an upper bound, so maxIndex 2 gives three titles, for Col0 to Col2. A
            ' maxIndex of -1 gives an empty array and no lookups.
            ReDim resultList(maxIndex)
            For i As Integer = 0 To maxIndex

                ' The prefix is the literal "DRADEVIO.bt.psa.v2." followed by fullName, not a type
                ' name from this library. For example, fullName X.lvList gives
                ' DRADEVIO.bt.psa.v2.X.lvList.Col0 for the first entry.
                retString = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & i.ToString
                resultList(i) = GetResource(retString)
            Next
            Return resultList

        End Function


#End Region

#End Region

#Region " ■□ 内部関数 ■□ "

        ''' <summary>
        ''' Builds the Text key for one control. A Tag holding a five-digit ID is used as the whole
        ''' key; otherwise the root name and the control's Name are joined with a dot.
        ''' </summary>
        Private Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
            Dim seqId As String
            If IsV1ResourceID(target.Tag) Then
                seqId = Convert.ToString(target.Tag).Trim()
            Else
                seqId = sRootNamespace & "." & target.Name
            End If
            Dim strResourceCode As String = GetResource(seqId)

            Return strResourceCode
        End Function

        ''' <summary>
        ''' Returns True only when the trimmed string form is exactly five ASCII digits. " 01234 "
        ''' passes, while "1234" and "12a45" fail, and Nothing returns False before any conversion.
        ''' </summary>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean

            If tag Is Nothing Then
                Return False
            End If
            Dim str As String = Convert.ToString(tag).Trim()
            If str.Length <> 5 Then
                Return False
            End If
            ' With the length already fixed at 5, this unanchored five-digit pattern can only
            ' match the whole string.
            If Regex.IsMatch(str, "[0-9][0-9][0-9][0-9][0-9]") Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Every dot becomes an underscore, so App.FMain.btnOk is looked up as App_FMain_btnOk. A
        ''' Nothing key becomes an empty string instead of throwing.
        ''' </summary>
        Private Shared Function getNormalizedNamespace(ByVal target As String) As String
            If target Is Nothing Then
                Return ""
            End If
            Return target.Replace(".", "_")
        End Function

#End Region

    End Class

#End Region

End Namespace  ' DRADEVIO.bt.psa.v4.SdkLibV422.Logger
