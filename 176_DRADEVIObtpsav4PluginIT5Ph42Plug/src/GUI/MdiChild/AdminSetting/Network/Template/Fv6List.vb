' Shows a modal dialog that lists the IPv6 filtering templates held by the device view's template
' set and lets the user pick one. The constructor stores the parameter and device info and builds
' a two-column list. On Load, DispList fills rows numbered from 1, marks a default template with
' an asterisk and preselects it. Each row's Tag holds that template's zero-based position in the
' list. OK reads the Tag back, copies that entry into myTemplate and closes with DialogResult.OK,
' so the caller reads the choice through SelectedTemplate.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template

Namespace GUI.MdiChild.AdminSetting.Network.Template
Public Class Fv6List
    Inherits System.Windows.Forms.Form

#Region "Define"
    'リストビュー
    Private Const SUBITEM_NUMBER As Integer = 0                '№
    Private Const SUBITEM_NAME As Integer = 1                  '名称

#End Region
#Region "Field"
    Private myParameterInfo As CParameterInfo                           'パラメータ
    Private myDeviceInfo As CDevice                                     '装置情報
    Private myMessageBox As CMessageBox                                 'メッセージボックスワークエリア
    Private myListColumnCollection As CListView.CListColumnCollection
    ''' <summary>
    ''' Holds the chosen template. It stays Nothing until OK is clicked, so after Cancel the caller
    ''' gets Nothing from SelectedTemplate.
    ''' </summary>
    Private myTemplate As CIPv6FilteringTemplate

#End Region
#Region "Constructer"
    '-----------------------------------------------------------------------------
    '機能：コンストラクタ
    '　　：既定以外のコンストラクタを定義します。
    '引数：_ParameterInfo   ：パラメータ
    '　　：_DeviceInfo      ：装置情報
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        '
        MyBase.New()
        '
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        'ローカル変数の初期化を行ってください。
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub
#End Region
#Region "Property"

    '-----------------------------------------------------------------------------
    '機能：テンプレート
    '　　：
    '引数：なし
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Public ReadOnly Property SelectedTemplate() As CIPv6FilteringTemplate
        Get
            ' Returns the object that Copy() produced in btnOK_Click, not the entry inside the
            ' device view's list. It is Nothing if OK was never clicked.
            Return myTemplate
        End Get
    End Property

#End Region
#Region "Method"
    '-----------------------------------------------------------------------------
    '機能：ローカル変数の初期化処理
    '　　：このフォームで行う処理の前提となるローカル変数の設定などを行います。
    '引数：_ParameterInfo   ：パラメータ
    '　　：_DeviceInfo      ：装置情報
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        'ローカル変数の設定
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)
        ' Reset here so that a dialog closed by Cancel or Alt+F4 never reports a selection.
        myTemplate = Nothing
        'フォームサイズの設定
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ttlSelect, hlpSelect, myParameterInfo.HelpFolderPath, True, False, True)
        'リストビューの設定
        InitListView()
    End Sub
    '-----------------------------------------------------------------------------
    '機能：リストビューの初期化
    '　　：
    '引数：なし
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub InitListView()
        'リストカラムの作成
        CreateListColumns()
        'リストビュースタイルの設定
        CFormUtility.SetListViewStyle(lstTemplate, Nothing, Nothing, False)
        'リストカラムの設定
        ResetListColumns()
    End Sub
    '-----------------------------------------------------------------------------
    '機能：リストカラムの作成
    '　　：
    '引数：なし
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub CreateListColumns()
        'リストカラムの作成
        myListColumnCollection = New CListView.CListColumnCollection()
        ' The column definitions are built once here. ResetListColumns then applies them to the
        ' control, so any new column must be added to this collection first.
        With myListColumnCollection
            .Add(New CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_TemplateName", "", ""), -2, HorizontalAlignment.Left, True))
        End With
    End Sub
    '-----------------------------------------------------------------------------
    '機能：リストカラムのリセット
    '　　：
    '引数：なし
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub ResetListColumns()
        ' ListView.Clear removes both the items and the columns. That is why every column is added
        ' again from myListColumnCollection, and why the list is empty until DispList refills it.
        Dim _ListView As ListView = lstTemplate
        Dim Column As CListView.CListColumn
        '
        With _ListView
            'リストビューの解放
            .Clear()
            'リストカラムの設定
            For Each Column In myListColumnCollection
                ' Each CListColumn adds its own header to the control's Columns collection, in the
                ' order they were added to the collection.
                Column.AddColumn(.Columns)
            Next
        End With
    End Sub

    '-----------------------------------------------------------------------------
    '機能：OKボタン押下時の処理
    '　　：
    '引数：sender       ：このイベントを発生させたオブジェクト
    '　　：e            ：イベント発生時のタイミング
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The Tag is the zero-based position stored as a string by DispList. For example, the
        ' third row carries "2", and CInt turns that into 2, which picks
        ' IPv6FilteringTemplateList(2). SelectedItems(0) is present because SetEnabledButtons
        ' disables OK whenever nothing is selected.
        Dim _Index As Integer

        'インデックスの取得
        _Index = CInt(lstTemplate.SelectedItems.Item(0).Tag)
        'テンプレートオブジェクトの取得
        myTemplate = myParameterInfo.FDeviceView.GetTemplate().IPv6FilteringTemplateList(_Index).Copy()
        'クローズ
        Me.DialogResult = DialogResult.OK
    End Sub
    '-----------------------------------------------------------------------------
    '機能：キャンセルボタン押下時の処理
    '　　：
    '引数：sender       ：このイベントを発生させたオブジェクト
    '　　：e            ：イベント発生時のタイミング
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'クローズ
        Me.DialogResult = DialogResult.Cancel
    End Sub

    '-----------------------------------------------------------------------------
    '機能：フォームのロード
    '　　：リストの表示を行います。
    '引数：sender       ：このイベントを発生させたオブジェクト
    '　　：e            ：イベント発生時のタイミング
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub FList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'リストの表示
        DispList()
    End Sub
    '-----------------------------------------------------------------------------
    '機能：リストの表示
    '　　：
    '引数：なし
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub DispList()
        Dim _Wrk As String
        Dim _ListViewItem As ListViewItem
        Dim _Template As CIPv6FilteringTemplate
        Dim _DisplayNumber As Integer
        ' -1 means no template flagged IsDefault was found, so no row is preselected.
        Dim _Default As Integer

        'デフォルトのタグ
        _Default = -1
        ' This one counter is both the zero-based list position saved in the Tag and, plus one,
        ' the number shown to the user.
        _DisplayNumber = 0

        With lstTemplate
            'リストビューの更新中止
            .BeginUpdate()
            'Itemsのクリア
            .Items.Clear()
            'IComparerの設定
            .ListViewItemSorter = Nothing
            '対象リストの取得
            If myParameterInfo.FDeviceView.GetTemplate().IPv6FilteringTemplateList IsNot Nothing Then
                For Each _Template In myParameterInfo.FDeviceView.GetTemplate().IPv6FilteringTemplateList
                    'テンプレート名称
                    _Wrk = CStr(_DisplayNumber + 1)
                    'インデックスの保存
                    If _Template.IsDefault = True Then
                        ' For example, if the second template is the default, its row text is "2*"
                        ' and _Default becomes 1. If several templates are flagged, the last one
                        ' overwrites _Default and is the one selected.
                        _Wrk = _Wrk & "*"
                        _Default = _DisplayNumber
                    End If
                    ' Items.Add returns the new item, so the name can be attached to it as the
                    ' second sub-item.
                    _ListViewItem = .Items.Add(_Wrk)
                    'テンプレート名称
                    _ListViewItem.SubItems.Add(_Template.TemplateName)
                    'インデックスの保存
                    _ListViewItem.Tag = _DisplayNumber.ToString
                    '表示数のカウントアップ
                    _DisplayNumber = _DisplayNumber + 1
                Next
            End If
            'リストビューの更新再開
            .EndUpdate()
            ' The default row is selected only after EndUpdate. Setting Selected raises
            ' SelectedIndexChanged, which runs SetEnabledButtons.
            If _Default <> -1 Then
                .Items.Item(_Default).Selected = True
            End If
        End With
        ' This call is still needed when there is no default and no row was selected, because then
        ' no SelectedIndexChanged fires to disable OK.
        SetEnabledButtons()
    End Sub
    '-----------------------------------------------------------------------------
    '機能：ボタンステータスの設定
    '　　：
    '引数：なし
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub SetEnabledButtons()
        ' Keeping OK disabled while nothing is selected is what allows btnOK_Click to read
        ' SelectedItems(0) without checking it first.
        If lstTemplate.SelectedItems.Count = 0 Then
            btnOK.Enabled = False
        Else
            btnOK.Enabled = True
        End If
    End Sub

    '-----------------------------------------------------------------------------
    '機能：テンプレートリストの選択されたインデックスが変更された時の処理
    '　　：
    '引数：sender       ：このイベントを発生させたオブジェクト
    '　　：e            ：イベント発生時のタイミング
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTemplate.SelectedIndexChanged
        ' Recomputes the OK state on every selection change, including the one made when DispList
        ' preselects the default row.
        SetEnabledButtons()
    End Sub

    '-----------------------------------------------------------------------------
    '機能：テンプレートリストのダブルクリック時の処理
    '　　：
    '引数：sender       ：このイベントを発生させたオブジェクト
    '　　：e            ：イベント発生時のタイミング
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub lstAuthTemplate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTemplate.DoubleClick
        ' Double-clicking reuses the OK path, so the index lookup and the copy happen in one
        ' place. PerformClick does nothing while OK is disabled.
        btnOK.PerformClick()
    End Sub
    '-----------------------------------------------------------------------------
    '機能：フォームのキーダウン処理
    '　　：アルトキー＋F4キー以外を無効にします。
    '引数：sender       ：このイベントを発生させたオブジェクト
    '　　：e            ：イベント発生時のタイミング
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub FList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'アルトキー＋F4キーの場合フォームを閉じます。
        If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then btnCancel.PerformClick()
    End Sub

    '-----------------------------------------------------------------------------
    '機能：ヘルプボタンクリック
    '　　：
    '引数：sender       ：このイベントを発生させたオブジェクト
    '　　：e            ：イベント発生時のタイミング
    '戻値：なし
    '備考：なし
    '-----------------------------------------------------------------------------
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help tied to hlpSelect, which SetFormStyle set up together with the
        ' parameter's help folder path.
        CFormUtility.DoShowHelp(Me, hlpSelect)
    End Sub
#End Region
End Class
End Namespace
