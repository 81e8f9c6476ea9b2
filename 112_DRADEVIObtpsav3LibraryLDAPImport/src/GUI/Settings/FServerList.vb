' Shows the directories held by a CProviderDataController in a two-column list and lets the user
' add, edit and delete them through an FServerSetting dialog. Row i of the list always mirrors
' entry i of ProviderDataCollection, so each handler reads the changed entry back from the
' collection by index after the dialog returns OK. setEditEnabled is the single place that turns
' the Add, Edit and Delete buttons and menu items on or off. It runs after every change and on
' every key or mouse release. Closing with OK only sets DialogResult, because the dialogs have
' already written their changes into the shared controller.
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Common
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Base
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Utility
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Data


Namespace GUI.Settings
#Region "FServerList"
'*****************************************************************************
'*
'*FServerList   : ServerListメニューFORM
'*
'*****************************************************************************
Partial Friend Class FServerList
    Inherits FDialog

    Public Sub New(ByVal objProviderDataController As CProviderDataController)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This must be assigned before myInit, because setListViewItem reads the provider
        ' collection to build the rows.
        myProviderDataController = objProviderDataController

        'Add any initialization after the InitializeComponent() call
        myInit()


    End Sub

#Region "メンバ定義"

    Private myRedistry_Path As String                                   'レジストリパス

    Private myProviderDataController As CProviderDataController

    ''' <summary>
    ''' This is the row limit for Add: with 99 rows Add stays enabled, and with 100 rows it is
    ''' disabled.
    ''' </summary>
    Private Const MAX_ADD_COUNT As Integer = 100

#End Region

#Region "サブ/ファンクション"

    ''' <summary>初期処理</summary>
    ''' <remarks></remarks>
    Private Sub myInit()

        ' FORMコントロール初期処理
        myFormResourceSetting(ToolTip1)

        ' The help link handler reads this HelpNamespace later, so the path must be set here
        ' before the form is shown.
        HelpProvider1.HelpNamespace = LDAPImportLibEmPPh10.Utility.HelpUtl.HelpPath

        'メニュー用リソース設定
        myContextMenuResourceSetting(Me.mnuEdit, "mnuEdit")

        'リストビュー初期化
        initListView()

        'リストビュー表示
        setListViewItem()

        '[ボタン操作制御]
        If Me.lstDirectory.Items.Count > 0 Then
            ' Selecting the first row raises SelectedIndexChanged, which runs setEditEnabled, so
            ' both branches end with the controls in a consistent state.
            Me.lstDirectory.Items(0).Selected = True
        Else
            Call setEditEnabled()
        End If

    End Sub

    ''' <summary>
    ''' リストビュー初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initListView()

        With Me.lstDirectory
            '再描画停止
            .BeginUpdate()
            'アイテムクリア
            .Items.Clear()
            ' Clear removes the columns as well as the items, so setListViewItem can add its two
            ' columns without duplicating them.
            .Clear()
            '表示形式設定
            .View = View.Details
            '複数行選択（不可）
            .MultiSelect = False
            '行選択
            .FullRowSelect = True
            'グリッド表示
            .GridLines = True
            '項目の並び替え（不可）
            .AllowColumnReorder = False
            '選択されていない項目のハイライト（表示）
            .HideSelection = False
            'ハイライト設定（なし）
            .HoverSelection = False
            'ソート(クリック)なし
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            '再描画開始
            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' リストビューアイテム設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setListViewItem()
        With Me.lstDirectory
            '再描画停止
            .BeginUpdate()
            'カラム設定
            .Columns.Add(Me.myGetResource(1), 270, HorizontalAlignment.Center)
            ' Column 0 is the directory name and SubItems(1) is the server address; the edit
            ' handler writes to SubItems(1) on this layout.
            .Columns.Add(Me.myGetResource(2), 145, HorizontalAlignment.Left)

            ' Rows are added in collection order, which keeps row index and collection index equal
            ' for the add, edit and delete handlers.
            For intCount As Integer = 0 To myProviderDataController.ProviderDataCollection.Count - 1
                '項目設定(ディレクトリ名)
                .Items.Add(myProviderDataController.ProviderDataCollection(intCount).DirName)
                '項目設定(サーバーアドレス)
                .Items(.Items.Count - 1).SubItems.Add(myProviderDataController.ProviderDataCollection(intCount).ServerAddress)
            Next

            '再描画開始
            .EndUpdate()
        End With
    End Sub

#End Region

#Region "イベント処理"

    ''' <summary>
    ''' 追加
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNew_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew_AcsD.Click, mnuEdit_Add.Click

        ' The index -1 is passed for an add. On OK the handler assumes the new entry is the last
        ' item of the collection and appends a matching row.
        Dim fsrvSetting As Form = New FServerSetting(Me.myProviderDataController, -1)

        '位置調整
        Dim myPoint As Point = Nothing
        ' The dialog opens 28 pixels right of and below this form. StartPosition Manual is needed
        ' so that Location is honoured.
        myPoint = Location
        myPoint.X += 28
        myPoint.Y += 28
        fsrvSetting.Location = myPoint
        fsrvSetting.StartPosition = FormStartPosition.Manual

        Select Case fsrvSetting.ShowDialog()
            Case DialogResult.OK '追加実行

                '追加行の追加(ディレクトリ名)
                With Me.myProviderDataController.ProviderDataCollection
                    Me.lstDirectory.Items.Add(.Item(.Count - 1).DirName)
                    '追加行の追加(サーバーアドレス)
                    Me.lstDirectory.Items(Me.lstDirectory.Items.Count - 1).SubItems.Add(.Item(.Count - 1).ServerAddress)
                    '追加行をフォーカス状態に
                    Me.lstDirectory.Items(Me.lstDirectory.Items.Count - 1).Selected = True
                    Me.lstDirectory.Items(Me.lstDirectory.Items.Count - 1).Focused = True
                    ' EnsureVisible scrolls the new last row into view when the list is longer
                    ' than its height.
                    Me.lstDirectory.EnsureVisible(Me.lstDirectory.Items.Count - 1)
                End With
                ' This rechecks MAX_ADD_COUNT because the row count has just grown.
                Call Me.setEditEnabled()

        End Select

        ' A form shown with ShowDialog is not disposed when it closes, so Dispose is called
        ' explicitly on every path.
        fsrvSetting.Dispose()

        Call lstDirectory.Focus()

    End Sub

    ''' <summary>
    ''' 修正
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click, mnuEdit_Edit.Click, lstDirectory.DoubleClick

        ' MultiSelect is off, so SelectedIndices(0) is the only selected row; with no selection
        ' there is nothing to edit. The double-click also routes here.
        If Me.lstDirectory.SelectedIndices.Count < 1 Then
            Return
        End If

        '選択項目インデックス番号
        Dim intIndex As Integer = Me.lstDirectory.SelectedIndices(0)

        Dim fsrvSetting As Form = New FServerSetting(Me.myProviderDataController, intIndex)

        '位置調整
        Dim myPoint As Point = Nothing
        myPoint = Me.Location
        myPoint.X += 28
        myPoint.Y += 28
        fsrvSetting.Location = myPoint
        fsrvSetting.StartPosition = FormStartPosition.Manual

        Select Case fsrvSetting.ShowDialog()
            Case DialogResult.OK

                '選択行変更(ディレクトリ名)
                With Me.myProviderDataController.ProviderDataCollection
                    ' The row is refreshed from the entry at the same index, so the dialog is
                    ' expected to have updated that entry in place.
                    Me.lstDirectory.Items(intIndex).Text = .Item(intIndex).DirName
                    Me.lstDirectory.Items(intIndex).SubItems(1).Text = .Item(intIndex).ServerAddress
                End With

                Call Me.setEditEnabled()

        End Select

        fsrvSetting.Dispose()

        Call lstDirectory.Focus()

    End Sub

    ''' <summary>
    ''' 削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click, mnuEdit_Delete.Click

        If Me.lstDirectory.SelectedIndices.Count < 1 Then
            Exit Sub
        End If

        '選択項目インデックス番号
        Dim intIndex As Integer = Me.lstDirectory.SelectedIndices(0)

        ' The entry is deleted only after a Yes answer. The collection entry is removed before the
        ' list row so that both keep matching indices.
        If MessageUtl.Question(Me, Me.myGetResource(3)) = DialogResult.Yes Then

            myProviderDataController.ProviderInfoDelete(intIndex) '該当データを削除する

            '選択行削除
            Me.lstDirectory.Items.RemoveAt(intIndex)

            Dim myiCount As Integer = Me.lstDirectory.Items.Count

            ' The first true case wins. For example, with 3 rows, deleting index 2 leaves 2 rows;
            ' 2 > 2 fails, so index 1, the new last row, is selected. Deleting index 0 leaves 2 >
            ' 0, so the row that moved up into index 0 is selected. If the list is empty, no row
            ' is selected.
            Select Case True
                Case myiCount < 1 ' データが存在しなくなった場合

                Case myiCount > intIndex ' 選択行
                    Me.lstDirectory.Items(intIndex).Selected = True

                Case Else
                    Me.lstDirectory.Items(intIndex - 1).Selected = True
            End Select

            ' This also re-enables Add once the count drops below MAX_ADD_COUNT, and disables Edit
            ' and Delete when the list becomes empty.
            Call setEditEnabled()
        End If

        Call lstDirectory.Focus()

    End Sub

    ''' <summary>
    ''' リストビューでアイテムが選択されている間
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstDirectory_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstDirectory.SelectedIndexChanged

        Call setEditEnabled()

    End Sub

    ''' <summary>
    ''' 編集メニュー状態
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setEditEnabled()

        '登録可能数
        Me.btnNew_AcsD.Enabled = (Me.lstDirectory.Items.Count < MAX_ADD_COUNT)
        ' The button and the context menu item share the same rule, so either way of adding
        ' respects the limit.
        Me.mnuEdit_Add.Enabled = (Me.lstDirectory.Items.Count < MAX_ADD_COUNT)

        ' Edit and Delete both act on SelectedIndices(0), so they are enabled only while a row is
        ' selected.
        If Me.lstDirectory.SelectedIndices.Count < 1 Then
            Me.btnEdit_AcsD.Enabled = False
            Me.btnDelete_Acs.Enabled = False
            Me.mnuEdit_Edit.Enabled = False
            Me.mnuEdit_Delete.Enabled = False
        Else
            Me.btnEdit_AcsD.Enabled = True
            Me.btnDelete_Acs.Enabled = True
            Me.mnuEdit_Edit.Enabled = True
            Me.mnuEdit_Delete.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' 閉じるボタンクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK_Acs.Click

        ' Setting DialogResult closes the modal form and returns OK to the caller.
        MyBase.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' キーアップ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FServerList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Button states are refreshed on every key release, so selection changes made with the
        ' arrow keys are covered too.
        Call setEditEnabled()

        Select Case e.KeyCode

            ' The context-menu key opens mnuEdit near the list's corner when no row is selected,
            ' and otherwise beside the selected row.
            Case Keys.Apps

                Dim myPoint As New Point

                If Me.lstDirectory.SelectedIndices.Count < 1 Then
                    myPoint.X = Me.lstDirectory.Location.X + 10
                    myPoint.Y = Me.lstDirectory.Location.Y + 5
                    Me.mnuEdit.Show(Me.lstDirectory, myPoint)
                Else
                    myPoint.X = Me.lstDirectory.Items(Me.lstDirectory.SelectedIndices(0)).Bounds.X + 10
                    myPoint.Y = Me.lstDirectory.Items(Me.lstDirectory.SelectedIndices(0)).Bounds.Y + 10

                    ' The point is clamped so that X is at least 0 and Y lies between 20 and the
                    ' list height minus 20. For example, a row scrolled above the list with
                    ' Bounds.Y -40 gives Y -30, which is raised to 20, keeping the menu inside the
                    ' list.
                    If myPoint.Y > Me.lstDirectory.Size.Height - 20 Then
                        myPoint.Y = Me.lstDirectory.Size.Height - 20
                    End If
                    If myPoint.X < 0 Then
                        myPoint.X = 0
                    End If
                    If myPoint.Y < 20 Then
                        myPoint.Y = 20
                    End If

                    Me.mnuEdit.Show(Me.lstDirectory, myPoint)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' マウスアップ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstDirectory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDirectory.MouseUp
        Call setEditEnabled()

        Select Case e.Button
            ' A right click opens the menu 10 pixels right of and 5 pixels below the pointer, in
            ' list coordinates.
            Case Windows.Forms.MouseButtons.Right
                Dim myPoint As New Point

                myPoint.X = e.X + 10
                myPoint.Y = e.Y + 5

                Me.mnuEdit.Show(Me.lstDirectory, myPoint)
        End Select
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        ' Opens the help file set in myInit, at the keyword that HelpProvider1 holds for this
        ' form.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpKeyword(Me))

    End Sub

#End Region

End Class
#End Region

End Namespace
