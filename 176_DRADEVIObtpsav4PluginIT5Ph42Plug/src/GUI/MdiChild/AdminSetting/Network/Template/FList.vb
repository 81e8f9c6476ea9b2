' A dialog lists the IP filtering templates held by the device view and hands back a copy of the
' one the user picks. The constructor stores the parameter and device info, applies the form style
' and builds the two list columns. The Load event then fills one row per template, numbered from 1
' with the default marked by an asterisk, and preselects that default. Choosing a row through OK
' or a double-click looks the template up again by the row's Tag and stores a copy in
' SelectedTemplate. Cancel or Alt+F4 closes with Cancel, and SelectedTemplate stays Nothing unless
' a row was chosen.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView

Namespace GUI.MdiChild.AdminSetting.Network.Template
Public Class FList
    'コンストラクタ
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV613.CDevice)
        InitializeComponent()
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub

    '定数
    Private Const SUBITEM_NUMBER As Integer = 0     'サブアイテムNo番号
    Private Const SUBITEM_NAME As Integer = 1       'サブアイテムNoテンプレート名

    'メンバ変数
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As DataObjectV613.CDevice
    Private myMessageBox As CMessageBox
    Private myListColumnCollection As CListColumnCollection
    ''' <summary>
    ''' Set only in btnOK_Click from the template list's Copy(); otherwise it keeps the Nothing set
    ''' in myInit.
    ''' </summary>
    Private myTemplate As InterfaceDefine.Template.CIPFilteringTemplate

    '選択されたテンプレート
    Public ReadOnly Property SelectedTemplate() As InterfaceDefine.Template.CIPFilteringTemplate
        Get
            Return myTemplate
        End Get
    End Property

    '設定を初期化します.
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV613.CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)
        myTemplate = Nothing
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ttlSelect, hlpSelect, myParameterInfo.HelpFolderPath, True, False, True)

        'ListView初期化
        InitListView()
    End Sub

    'ListView初期化
    Private Sub InitListView()
        'ListView列作成
        CreateListColumns()

        'ListViewスタイル設定
        CFormUtility.SetListViewStyle(lstTemplate, Nothing, Nothing, False)

        'ListView行作成(列設定後に作成しないと列幅が反映されない為)
        ResetListColumns()
    End Sub

    'ListView列作成
    Private Sub CreateListColumns()
        myListColumnCollection = New CListColumnCollection
        With myListColumnCollection
            .Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_TemplateName", "", ""), -2, HorizontalAlignment.Left, True))
        End With
    End Sub

    '行コレクションの設定に従ってListViewの列設定をリセット
    Private Sub ResetListColumns()
        With lstTemplate
            ' Clear removes the columns as well as the items, so the loop rebuilds every column
            ' from the collection.
            .Clear()
            For Each ListColumn As CListColumn In myListColumnCollection
                ListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

    '選択ボタンクリック
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'ListViewの選択行からNoを取得
        Dim Num As Integer
        ' Tag holds the zero-based list position as a string, so a row shown as "3*" carries "2".
        ' OK is enabled only while a row is selected, so SelectedItems(0) exists here.
        Num = CInt(lstTemplate.SelectedItems(0).Tag)
        ' The index is only valid while the template list is unchanged since DispList built the
        ' rows. The dialog keeps Copy()'s result rather than the list entry itself.
        myTemplate = myParameterInfo.FDeviceView.GetTemplate().IPFilteringTemplateList(Num).Copy()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    '戻るボタンクリック
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    'Loadイベント
    Private Sub FList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DispList()
    End Sub

    'リスト表示
    Private Sub DispList()

        ' If several templates are flagged as default, the last one wins, because each match
        ' overwrites this value.
        Dim defaultIndex As Integer = -1    'デフォルト設定がされているインデックス(見つからない場合は-1)
        Dim No As Integer = 0               'ListView表示順
        With lstTemplate
            Dim itm As ListViewItem
            Dim strNo As String
            Dim nowVal As String


            .BeginUpdate()

            'すべてアイテムを削除
            .Items.Clear()

            'ソート機能無効
            .ListViewItemSorter = Nothing

            ' When the list is Nothing, the view stays empty, nothing is selected and OK ends up
            ' disabled.
            If myParameterInfo.FDeviceView.GetTemplate.IPFilteringTemplateList IsNot Nothing Then
                For Each temp As InterfaceDefine.Template.CIPFilteringTemplate In myParameterInfo.FDeviceView.GetTemplate.IPFilteringTemplateList
                    strNo = (No + 1).ToString
                    'デフォルトの場合は末尾に(*)を付加する
                    If temp.IsDefault Then
                        ' With the third template as default, its row shows "3*" and defaultIndex
                        ' becomes 2.
                        strNo = strNo & "*"
                        'デフォルト設定がされているインデックス
                        defaultIndex = No
                    End If
                    nowVal = temp.TemplateName
                    itm = .Items.Add(strNo)
                    itm.SubItems.Add(nowVal)
                    'ItemへNoを格納しておく
                    itm.Tag = No.ToString
                    ' No is both the next display number minus one and the index into
                    ' IPFilteringTemplateList, so rows and list stay in step.
                    No += 1
                Next temp
            End If

            .EndUpdate()

            ' Selecting the default may already raise SelectedIndexChanged. The explicit
            ' SetEnabledButtons call afterwards also covers the case with no default.
            If defaultIndex <> -1 Then
                'デフォルト項目を選択状態にする
                .Items(defaultIndex).Selected = True
            End If
        End With

        '選択行に従ってボタンの状態を設定
        SetEnabledButtons()
    End Sub

    '選択行に従ってボタンの状態を設定
    Private Sub SetEnabledButtons()
        ' This runs on every selection change, so OK follows the selection.
        If lstTemplate.SelectedItems.Count = 0 Then
            '選択行が無い場合、OKを使用不能
            btnOK.Enabled = False
        Else
            '選択行がある場合、OKを使用可能
            btnOK.Enabled = True
        End If
    End Sub

    'リスト選択行変更
    Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTemplate.SelectedIndexChanged
        SetEnabledButtons()
    End Sub

    'リストダブルクリック
    Private Sub lstAuthTemplate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTemplate.DoubleClick
        ' PerformClick raises Click only while OK is enabled, so a double-click with no selection
        ' does nothing.
        btnOK.PerformClick()
    End Sub

    'キー入力
    Private Sub FList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Alt+F4 is routed through the Cancel button, so the dialog closes by the same path and
        ' sets DialogResult to Cancel.
        If (e.Alt AndAlso e.KeyCode = Keys.F4) Then
            btnCancel.PerformClick()
        End If
    End Sub

    'ヘルプボタンクリック
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Shows the help that SetFormStyle attached to hlpSelect, together with the configured
        ' help folder.
        Call CFormUtility.DoShowHelp(Me, hlpSelect)
    End Sub
End Class
End Namespace
