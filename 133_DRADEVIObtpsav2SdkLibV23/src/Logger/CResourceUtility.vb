' Looks up localized strings by dotted key in the executing assembly's "Resource" resources and
' puts them into Windows Forms screens. Every lookup ends in GetResource(String). It tries the UI
' culture captured when the class is first used, then en-US, and returns "_" plus the key when
' neither gives non-blank text, so a missing entry stays visible. The SetResource overloads walk a
' form's or user control's controls recursively and set captions, tooltips and ListView headers.
' Each key is the root type's full name plus the control name, or a five-digit Tag. The shared
' constructor fills the type lists that decide which controls qualify.
Option Strict On
Imports System.Resources
Imports System.Globalization
Imports System.Reflection
Imports System.Drawing
Imports System.Text.RegularExpressions

Namespace Logger

    ''' <summary>グローバルリソースのアクセス待ちクラス</summary>
    ''' <remarks></remarks>
    Public Class CResourceUtility

#Region " フィールド定義 "
        ''' <summary> リソースから置き換えするAttributeの定義 </summary>
        ''' <remarks></remarks>
        Private Shared guiclassNames As System.Collections.ArrayList

        '**************************************************
        '*                                                *
        '*         プライベート変数                       *
        '*                                                *
        '**************************************************
        ''' <summary>リソースマネージャ</summary>
        ''' <remarks></remarks>
        Private Shared myResourceManager As New ResourceManager("Resource", Assembly.GetExecutingAssembly)
        ''' <summary>カルチャIDへのアクセス子(現在のカルチャID)</summary>
        ''' <remarks></remarks>
        Private Shared myCultureInfo As New CultureInfo(CultureInfo.CurrentUICulture.Name)
        ''' <summary>カルチャIDへのアクセス子(デフォルトのカルチャID:en-US)</summary>
        ''' <remarks></remarks>
        Private Shared myCultureInfoDefault As New CultureInfo("en-US")
        ''' <summary>リソースファイルのデフォルト使用フラグ 使いません（Trueなら全てEN-USで返します)</summary>
        ''' <remarks></remarks>
        Private Shared myDefault As Boolean

        ''' <summary>ToolTipを設定するコントロール名の定義 </summary>
        ''' <remarks></remarks>
        Private Shared myToolTipTargetControlNameList As New ArrayList

        ''' <summary>テキストを設定するコントロール名の定義 </summary>
        ''' <remarks></remarks>
        Private Shared mySetTextControlNameList As New ArrayList

#End Region

#Region " コンストラクタ "
        'コンストラクタ
        Shared Sub New()
            guiclassNames = New System.Collections.ArrayList
            guiclassNames.Add("System.Windows.Forms.Form")            'form
            guiclassNames.Add("System.Windows.Forms.UserControl")     'usercontorol

            ' Matching is by exact full type name, so a control of a derived class, such as a
            ' custom button inheriting Button, is not touched. TextBox and ComboBox are only in
            ' the tooltip list, so their Text is never replaced. GroupBox and Label are only in
            ' the text list and get no tooltip.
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
        ''' <summary>Resourceを設定する </summary>
        ''' <param name="_form">設定フォーム</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _form As System.Windows.Forms.Form, Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)
            ' The caption's key is the form's full type name alone, so form class App.FMain reads
            ' key "App.FMain". Child keys add "." and the control name under this same root.
            Dim sRootNamespace As String = _form.GetType.FullName
            _form.Text = GetResource(sRootNamespace)

            '-----menu情報を設定する
            Dim mystringctr As String

            ' GetProperties without binding flags returns only public properties, and the Is test
            ' matches only properties whose type is exactly MenuItem. Each match takes its text
            ' from root + "." + property name, e.g. "App.FMain.mnuFile".
            Dim prop() As PropertyInfo = _form.GetType.GetProperties
            For i As Integer = 0 To prop.Length - 1
                If prop(i).PropertyType Is GetType(MenuItem) Then
                    mystringctr = prop(i).Name
                    Dim myMenuItem As System.Windows.Forms.MenuItem = CType(prop(i).GetValue(_form, Nothing), MenuItem)
                    myMenuItem.Text = GetResource(sRootNamespace & "." & mystringctr)
                End If
            Next

            'コントロールのテキストをリソースから設定
            For intCnt As Integer = 0 To _form.Controls.Count - 1
                Dim myctl As Control
                myctl = _form.Controls(intCnt)
                Dim mystrBassName As String
                'コントロールのテキストをリソースから設定
                If mySetTextControlNameList.Contains(myctl.GetType.FullName) Then
                    If myctl.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                        myctl.Text = GetResource(myctl, sRootNamespace)
                    End If
                End If
                'ツールチップの設定
                setResourceToolTip(sRootNamespace, myctl, _ToolTip)


                '-----ListViewの場合は、カラムの設定をする
                If myctl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    ' A ListView's headers are set from keys Col0, Col1 and so on, and its child
                    ' controls are not visited. Every other control is recursed into with the same
                    ' root, so a button nested in a GroupBox on App.FMain still reads
                    ' "App.FMain.btnOk".
                    setResourceListView(sRootNamespace, DirectCast(myctl, System.Windows.Forms.ListView))
                Else
                    SetResource(sRootNamespace, myctl.Controls, _ToolTip)
                End If

                mystrBassName = ""
            Next

        End Sub

        ''' <summary>Resourceを設定する </summary>
        ''' <param name="_UserControl">設定フォーム</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _UserControl As System.Windows.Forms.UserControl, Optional ByVal _ToolTip As System.Windows.Forms.ToolTip = Nothing, Optional ByVal _Menu As System.Windows.Forms.MainMenu = Nothing)
            ' Same walk as the Form overload, but a user control gets no caption and no menu
            ' texts. Keys are rooted at the user control's own full type name, so a control reused
            ' on several forms reads the same keys everywhere.
            Dim sRootNamespace As String = _UserControl.GetType.FullName

            'コントロールのテキストをリソースから設定
            For intCnt As Integer = 0 To _UserControl.Controls.Count - 1
                Dim myctl As Control
                myctl = _UserControl.Controls(intCnt)
                Dim mystrBassName As String
                'コントロールのテキストをリソースから設定
                If mySetTextControlNameList.Contains(myctl.GetType.FullName) Then
                    If myctl.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                        myctl.Text = GetResource(myctl, sRootNamespace)
                    End If
                End If
                'ツールチップの設定
                setResourceToolTip(sRootNamespace, myctl, _ToolTip)

                '-----ListViewの場合は、カラムの設定をする
                If myctl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(sRootNamespace, DirectCast(myctl, System.Windows.Forms.ListView))
                Else
                    SetResource(sRootNamespace, myctl.Controls, _ToolTip)
                End If
                mystrBassName = ""
            Next
        End Sub


        ''' <summary>Resourceを設定する </summary>
        ''' <param name="_Controls">設定フォーム</param>
        ''' <remarks></remarks>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As System.Windows.Forms.Control.ControlCollection, ByVal _ToolTip As System.Windows.Forms.ToolTip)
            ' Ends the recursion for a control without a collection; an empty collection just runs
            ' no iterations.
            If _controls Is Nothing Then Exit Sub

            Dim sRootNamespace As String = _RootName


            'コントロールのテキストをリソースから設定
            For intCnt As Integer = 0 To _controls.Count - 1
                Dim myctl As Control
                myctl = _controls(intCnt)
                Dim mystrBassName As String
                'コントロールのテキストをリソースから設定
                If mySetTextControlNameList.Contains(myctl.GetType.FullName) Then
                    If myctl.Name.EndsWith(NOT_TARGET_SUFFIX) = False Then
                        myctl.Text = GetResource(myctl, sRootNamespace)
                    End If
                End If
                'ツールチップの設定
                setResourceToolTip(sRootNamespace, myctl, _ToolTip)

                '-----ListViewの場合は、カラムの設定をする
                If myctl.GetType.FullName.Equals("System.Windows.Forms.ListView") Then
                    setResourceListView(sRootNamespace, DirectCast(myctl, System.Windows.Forms.ListView))
                Else
                    SetResource(sRootNamespace, myctl.Controls, _ToolTip)
                End If
                mystrBassName = ""
            Next

        End Sub

        ''' <summary>メニュー項目の情報をセットする </summary>
        ''' <remarks></remarks>
        Private Shared Sub setResourceMenuItem(ByVal _parentName As String, ByVal target As MenuItem, ByVal _ToolTip As System.Windows.Forms.ToolTip)
            Dim mystring As String = ""
        End Sub

        ''' <summary>ToolTipの設定をする</summary>
        ''' <param name="_parentName">親階層の名称</param>
        ''' <param name="target">対象のコントロール</param>
        ''' <param name="_ToolTip">ToolTipコントロール</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceToolTip(ByVal _parentName As String, ByVal target As Control, ByVal _ToolTip As System.Windows.Forms.ToolTip)
            Dim isSet As Boolean = True


            '対象コントロールにToolTipName文字列があればそれを設定する
            If _ToolTip Is Nothing Then
                isSet = False
            End If

            If isSet = True Then
                If myToolTipTargetControlNameList.Contains(target.GetType.FullName) = True Then
                    'ToolTip に対するコントロール名を定義
                    Dim resourceName As String = _parentName & "." & target.Name
                    ' Root App.FMain and control txtName give the key "App.FMain.txtName.ToolTip".
                    Dim resourceNameW As String = resourceName & ".ToolTip"

                    ' A missing key leaves the tooltip empty.
                    Dim toolTipText As String = GetResource(resourceNameW)
                    ' GetResource marks a missing key with a leading "_", and that text is cleared
                    ' here so the tooltip stays empty. A stored text that itself starts with "_"
                    ' is cleared too.
                    If toolTipText.StartsWith("_") Then toolTipText = ""
                    _ToolTip.SetToolTip(target, toolTipText)
                End If
            End If

        End Sub
        ''' <summary>ListViewのカラムタイトルを設定する</summary>
        ''' <param name="_ListView">対象のListView</param>
        ''' <remarks></remarks>
        Private Shared Sub setResourceListView(ByVal parentName As String, ByVal _ListView As System.Windows.Forms.ListView)
            Dim resourceName As String
            With _ListView
                For i As Integer = 0 To .Columns.Count - 1
                    ' Columns are numbered from 0 by position, so the third column of lvList on
                    ' App.FMain reads "App.FMain.lvList.Col2".
                    resourceName = parentName & "." & _ListView.Name & ".Col" & i.ToString
                    .Columns(i).Text = GetResource(resourceName)
                    resourceName = ""
                Next
            End With
        End Sub


        ''' <summary>指定されたリソース文字列を抽出する </summary>
        ''' <param name="strResourceCode">リソースID</param>
        ''' <returns>リソース文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResource(ByVal strResourceCode As String) As String
            Dim strResource As String

            ' With myDefault False the current culture is tried first, and en-US only when that
            ' gives Nothing or "" (VB's = treats Nothing as ""). With True only en-US is read.
            ' ResourceManager also falls back through parent and neutral cultures within each
            ' call.
            If myDefault = False Then
                strResource = GetResourceTran(myCultureInfo, strResourceCode)
                If strResource = "" Then
                    'デフォルトのリソースから検索
                    strResource = GetResourceTran(myCultureInfoDefault, strResourceCode)
                End If
            Else
                strResource = GetResourceTran(myCultureInfoDefault, strResourceCode)
            End If
            ' Trim turns Nothing and whitespace-only results into "", so a missing key yields e.g.
            ' "_App.FMain.btnOk". setResourceToolTip relies on that leading underscore to spot
            ' misses.
            If "".Equals(Trim(strResource)) Then
                Return "_" & strResourceCode
            Else

                Return strResource
            End If
        End Function
        ''' <summary>リソースセットから指定されたリソース文字列を抽出する </summary>
        ''' <param name="_form">メニューバーを設定する対象のフォーム</param>
        ''' <param name="_MenuName">リソースセット上のメニューバーの名称</param>
        ''' <returns>リソース文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMenu(ByVal _form As System.Windows.Forms.Form, ByVal _MenuName As String) As String
            Dim sRootNamespace As String = _form.GetType.FullName

            ' App.FMain with "mnuFile" gives "App.FMain.mnuFile", the same key SetResource uses
            ' for a MenuItem property of that name.
            Dim resourceName As String = sRootNamespace & "." & _MenuName
            Return GetResource(resourceName)

        End Function
        ''' <summary>指定されたIDのリソースメッセージを抽出する </summary>
        ''' <param name="_MessageId">IDコード</param>
        ''' <returns>対応するメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String

            Dim strResourceName As String
            ' A five-digit V1 ID is used as the whole key. Any other ID is appended to
            ' DEFAULT_NAMESPACE, so "E001" reads "DRADEVIO.bt.psa.v2.SdkLibV23.Message.E001".
            If IsV1ResourceID(_MessageId) Then
                strResourceName = _MessageId
            Else
                strResourceName = DEFAULT_NAMESPACE & _MessageId
            End If
            Return GetResource(strResourceName)
        End Function

        ''' <summary>指定されたIDのリソースメッセージを抽出する </summary>
        ''' <param name="_Sender">対象となるフォーム画面のクラス(Me)</param>
        ''' <param name="_MessageId">参照したいメッセージID</param>
        ''' <returns>対応するメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal _Sender As Object, ByVal _MessageId As String) As String
            ' Keyed by the sender's runtime type, so Me in App.FMain with "E001" gives
            ' "App.FMain.Message.E001". A String first argument binds to the String overload
            ' instead of this one.
            Dim sRootNamespace As String = _Sender.GetType.FullName

            Dim resourceName As String = sRootNamespace & ".Message." & _MessageId
            Return GetResource(resourceName)
        End Function

        '*                                                *
        '*         定数宣言                               *
        '*                                                *

        ''' <summary>アプリケーションリソースの名称空間</summary>
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v2.SdkLibV23.Message."

        ''' <summary>止め空間識別子</summary>
        ''' <remarks></remarks>
        Private Const NOT_TARGET_SUFFIX As String = "_No"

        ''' <summary>指定されたIDのリソースメッセージを抽出する </summary>
        ''' <param name="baseNameSpace">名前空間(各プラグイン名など)</param>
        ''' <param name="_MessageId">IDコード</param>
        ''' <returns>対応するメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetResourceMessage(ByVal baseNameSpace As String, ByVal _MessageId As String) As String


            Dim strResourceName As String
            ' With Nothing or "", the key becomes DEFAULT_NAMESPACE, which already ends in "Message.", then the ID.
            If baseNameSpace Is Nothing OrElse baseNameSpace.Equals("") Then
                strResourceName = DEFAULT_NAMESPACE & _MessageId
            Else
                ' A plugin namespace "Plugin.A" with "E001" gives "Plugin.A.Message.E001". Unlike
                ' the one-argument overload, a five-digit ID gets no special treatment here.
                strResourceName = baseNameSpace & ".Message." & _MessageId
            End If
            Return GetResource(strResourceName)
        End Function

        ''' <summary>指定されたカルチャーコードに沿ったリソース文字列を抽出する </summary>
        ''' <param name="objCultureInfo">カルチャIDアクセス子</param>
        ''' <param name="strResourceCode">リソースID</param>
        ''' <returns>リソース文字列</returns>
        ''' <remarks></remarks>
        Private Shared Function GetResourceTran(ByVal objCultureInfo As CultureInfo, ByVal strResourceCode As String) As String
            ' GetString returns Nothing for a key missing in that culture and its fallbacks, and
            ' GetResource treats that as empty. Only a missing resource set, signalled by
            ' MissingManifestResourceException, is caught and mapped to "". Other exceptions
            ' propagate.
            Try
                '-----検索キーに沿ったリソースを返す
                Return myResourceManager.GetString(strResourceCode, objCultureInfo)
            Catch ex As MissingManifestResourceException
                Return ""
            End Try
        End Function

        ''' <summary>ComboBoxの値をセットする</summary>
        ''' <param name="itemList">対象のArrayList</param>
        ''' <remarks></remarks>
        Public Shared Sub setComboBoxItem(ByVal target As ListControl, ByVal itemList As ArrayList)
            ' Binding needs each element of itemList to expose public properties named
            ' DisplayMember and ValueMember. An ArrayList raises no change notifications, so later
            ' edits to the list are not announced to the control.
            target.DataSource = itemList
            '表示文字列
            target.DisplayMember = "DisplayMember"
            target.ValueMember = "ValueMember"
        End Sub

        ''' <summary>ListViewのカラムタイトルを取得する</summary>
        ''' <param name="fullName">対象の階層名称</param>
        ''' <param name="maxIndex">カラムのMaxIndex</param>
        ''' <remarks></remarks>
        Public Shared Function GetListViewColumnTitleList(ByVal fullName As String, ByVal maxIndex As Integer) As String()
            Dim strColumnTitleList() As String
            ' maxIndex is inclusive: 3 gives four titles, Col0 to Col3, and -1 gives an empty
            ' array. Keys are "DRADEVIO.bt.psa.v2." + fullName + ".Col" + index.
            ReDim strColumnTitleList(maxIndex)
            Dim resourceName As String
            For i As Integer = 0 To maxIndex
                resourceName = "DRADEVIO.bt.psa.v2." & fullName & ".Col" & i.ToString
                ' A missing title comes back as "_" plus its key, not as an empty string.
                strColumnTitleList(i) = GetResource(resourceName)
            Next

            Return strColumnTitleList

        End Function

        ''' <summary>コントロールのリソースを取得する</summary>
        ''' <param name="target">對象のコントロール</param>
        ''' <param name="sRootNamespace">対象クラスの名前空間</param>
        ''' <returns>対応するCaption</returns>
        ''' <remarks></remarks>
        Private Shared Function GetResource(ByVal target As Control, ByVal sRootNamespace As String) As String
            Dim strResourceID As String
            'V1互換モードのリソース指定 2014/09/12
            If IsV1ResourceID(target.Tag) Then
                strResourceID = Convert.ToString(target.Tag).Trim()
            Else
                strResourceID = sRootNamespace & "." & target.Name
            End If

            Dim strResourceValue As String = GetResource(strResourceID)
            Return strResourceValue
        End Function


        ''' <summary>tagがV1リソースIDの形式かを判定する</summary>
        ''' <param name="tag">コントロールのTagプロパティ</param>
        ''' <returns>V1リソースIDの形式かどうか</returns>
        ''' <remarks>V1では、Tagにリソースメッセージを指定する仕様だったため、互換性を保つためにV2でも同様の仕様となっている。
        '''          この場合、Tagには 01234 のようなリソースメッセージIDが入っている</remarks>
        Private Shared Function IsV1ResourceID(ByVal tag As Object) As Boolean
            If tag Is Nothing Then Return False
            ' Convert.ToString uses the Tag's string form. An Integer Tag 12345 qualifies, while
            ' 1234 becomes "1234" and fails the length test.
            Dim tagstr As String = Convert.ToString(tag).Trim()
            If tagstr.Length <> 5 Then Return False
            ' The pattern is unanchored, but with the length fixed at 5 a match means all five
            ' characters are ASCII digits: "01234" passes, "0123A" fails.
            If Regex.IsMatch(tagstr, "[0-9][0-9][0-9][0-9][0-9]") Then Return True
            Return False
        End Function

    End Class

End Namespace
