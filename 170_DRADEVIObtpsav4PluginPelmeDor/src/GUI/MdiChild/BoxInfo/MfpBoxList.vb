Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace GUI.MdiChild.BoxInfo
''' <summary>
''' [機  能] Mfpボックス情報コントロール
''' </summary>
''' <remarks></remarks>
Public Class MfpBoxList
    Inherits AbstractMfpView

    ''' <summary>列ごとの比較モード配列</summary>
    Private myColumnModes() As CListViewComparer.EComparerMode
    ''' <summary>区切り文字列(半角1文字)</summary>
    Private mySpltUnit As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">コントロール設定情報</param>
    ''' <param name="_DeviceInfo">デバイス情報</param>
    ''' <param name="_ParameterInfo">パラメータ</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                   ByVal _DeviceInfo As DataObjectV62.CDevice, _
                   ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()
    End Sub

    ''' <summary>
    ''' [機  能] 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        Library.CFormUtility.SetControlStyle(Me, ToolTip1) '配置されているコントロールの色を設定する
        ' リストビュー初期化
        InitListView()

        ' 区切り文字（半角１文字）設定
        mySpltUnit = Space(1) + "/" + Space(1)
    End Sub

    ''' <summary>
    ''' [機  能] リストビュー初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        ' リストビューコントロールの色を設定する
        Library.CFormUtility.SetListViewStyle(lstBox, Nothing, Nothing, True)
        ' The columns are rebuilt from the settings before the sort modes are set.
        Utility.CBox.ResetListColumns(m_ParameterInfo.BoxListColumn, lstBox)
        ' ソート順序設定
        ReDim myColumnModes(5)
        ' Sort modes are indexed by column position in the list view. Only the box number compares
        ' numerically, so "10" sorts after "9" rather than before "2".
        myColumnModes(0) = CListViewComparer.EComparerMode.[String]             'ステータス
        myColumnModes(1) = CListViewComparer.EComparerMode.[Integer]            'ボックス番号
        myColumnModes(2) = CListViewComparer.EComparerMode.[String]             'ボックス属性
        myColumnModes(3) = CListViewComparer.EComparerMode.[String]             'ボックス名称
        myColumnModes(4) = CListViewComparer.EComparerMode.[String]             '作成者
        myColumnModes(5) = CListViewComparer.EComparerMode.[String]             'トラックID
    End Sub

    ''' <summary>
    ''' [機  能] ユーザ－ボックスの数を取得
    ''' </summary>
    ''' <returns>ユーザ－ボックスの数</returns>
    ''' <remarks></remarks>
    Private Function UserBoxCount() As Integer
        Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.Count
    End Function

    ''' <summary>
    ''' [機  能] 掲示板ボックスの数を取得
    ''' </summary>
    ''' <returns>掲示板ボックスの数</returns>
    ''' <remarks></remarks>
    Private Function BulletinBoardBoxCount() As Integer
        Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList.Count
    End Function

    ''' <summary>
    ''' [機  能] リレーボックスの数を取得
    ''' </summary>
    ''' <returns>リレーボックスの数</returns>
    ''' <remarks></remarks>
    Private Function RelayBoxCount() As Integer
        Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList.Count
    End Function

    ''' <summary>
    ''' [機  能] ユーザー・ボックスを返す
    ''' </summary>
    ''' <param name="intIndex">対象インデックス</param>
    ''' <returns>ユーザ－ボックスオブジェクト</returns>
    ''' <remarks></remarks>
    Private Function UserBoxObject(ByVal intIndex As Integer) As Device.Box.CBoxInfo
        'ユーザーボックス
        Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.Item(intIndex)
    End Function

    ''' <summary>
    ''' [機  能] 掲示板ボックスを返す
    ''' </summary>
    ''' <param name="intIndex">対象インデックス</param>
    ''' <returns>掲示板ボックスオブジェクト</returns>
    ''' <remarks></remarks>
    Private Function BulletinBoardBoxObject(ByVal intIndex As Integer) As Device.Box.CBoxInfo
        '掲示板ボックス
        Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList.Item(intIndex)
    End Function

    ''' <summary>
    ''' [機  能] リレーボックスを返す
    ''' </summary>
    ''' <param name="intIndex">対象インデックス</param>
    ''' <returns>リレーボックスオブジェクト</returns>
    ''' <remarks></remarks>
    Private Function RelayBoxObject(ByVal intIndex As Integer) As Device.Box.CBoxInfo
        'リレーボックス
        Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList.Item(intIndex)
    End Function

    ''' <summary>
    ''' [機  能] リストビューの表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()
        ' マウスカーソルを砂時計に設定
        Me.Cursor = Cursors.WaitCursor

        ' 再描画しない
        With lstBox
            ' The sorter is cleared before filling so each Add does not trigger a sort. DoSort
            ' sets a new comparer and sorts once after EndUpdate.
            .BeginUpdate()
            ' リストビュー初期化
            .Items.Clear()
            ' ソートモードを一旦解除する。
            .ListViewItemSorter = Nothing

            ' Only the user box list is added to the view. An empty list leaves the view empty,
            ' and DoSort still runs.
            If UserBoxCount() > 0 Then
                ' ユーザーBOX件数取得できる場合
                For intIndex As Integer = 0 To UserBoxCount() - 1
                    ' Item 0 falls to Case Else in GetItemData and gives an empty string; the
                    ' status text set just below replaces it, so column 0 is always the status
                    ' column.
                    Dim lstItem As ListViewItem = .Items.Add(GetItemData(UserBoxObject(intIndex), 0))
                    ' Any edit flag other than Appended or Registered is shown with the Modified status text.
                    If (UserBoxObject(intIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                        lstItem.Text = m_ParameterInfo.GetStatusMessage(Device.Common.CEnumDefine.EEditFlag.Appended)
                    ElseIf (UserBoxObject(intIndex).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered) Then
                        lstItem.Text = m_ParameterInfo.GetStatusMessage(Device.Common.CEnumDefine.EEditFlag.Registered)
                    Else
                        lstItem.Text = m_ParameterInfo.GetStatusMessage(Device.Common.CEnumDefine.EEditFlag.Modified)
                    End If
                    With lstItem
                        ' ステータス列の追加
                        ' ボックス番号以降の列追加
                        For intItemNo As Integer = 1 To m_ParameterInfo.BoxListColumn.Count - 1
                            ' 表示対象の列の場合
                            If m_ParameterInfo.BoxListColumn.Item(intItemNo).ColumnVisible Then
                                ' Subitems are added only for visible columns, so a subitem's
                                ' position follows the visible order in the settings, not ItemNo.
                                ' BoxListColumn entry 0 is the status column and is skipped here.
                                .SubItems.Add(GetItemData(UserBoxObject(intIndex), m_ParameterInfo.BoxListColumn.Item(intItemNo).ItemNo))
                            End If
                        Next
                        ' ボックスの情報
                        .Tag = intIndex
                    End With
                Next
            End If

            ' 再描画する
            .EndUpdate()
        End With

        ' ソート
        DoSort()

        ' マウスカーソルを元に戻す
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' [機  能]ボックス情報表示用の文字列取得
    ''' </summary>
    ''' <param name="objBoxInfo">ボックス情報</param>
    ''' <param name="intItemNo">取得対象項目番号</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objBoxInfo As Device.Box.CBoxInfo, _
                                 ByVal intItemNo As Integer) As String
        With objBoxInfo
            Select Case intItemNo
                Case 1
                    'ボックス番号
                    Return .BoxID
                Case 2
                    'ボックス名称
                    Return .ComInf.BoxName
                Case 3
                    'ボックス属性
                    Return m_ParameterInfo.GetBoxAttribute(.ComInf.BoxAttribute.Attribute)
                ' The creator is shown only for non-group boxes. Group boxes and an empty user
                ' name both show the " - " placeholder.
                Case 4
                    '作成者
                    If Not IsBoxAttributeGroup(.ComInf.BoxAttribute.Attribute) Then
                        ' 作成者情報の表示
                        If .CreateInf.UserName = "" Then
                            Return " - "
                        Else
                            Return .CreateInf.UserName
                        End If
                    Else
                        ' ボックス属性がグループボックスの場合
                        Return " - "
                    End If
                ' The track ID is the reverse of the creator column: it is shown only for group
                ' boxes.
                Case 5
                    'トラックID
                    If IsBoxAttributeGroup(.ComInf.BoxAttribute.Attribute) Then
                        ' ボックス属性がグループボックスの場合
                        Return .TrackID
                    Else
                        Return " - "
                    End If
                ' Item 6 shows the on or off message from the settings, not the raw flag.
                Case 6
                    '用紙種類設定無視設定
                    If .IsGenFormatAutoCnv Then
                        Return m_ParameterInfo.OnMessage
                    Else
                        Return m_ParameterInfo.OffMessage
                    End If
                Case Else
                    ' Unknown item numbers and item 0 give an empty cell.
                    Return ""
            End Select
        End With
    End Function

    ''' <summary>
    ''' [機  能]グループボックスか判定
    ''' </summary>
    ''' <param name="strAttribute">[ I]ボックス属性</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsBoxAttributeGroup(ByVal strAttribute As String) As Boolean
        Select Case strAttribute
            ' A box counts as a group box only when its attribute string matches "Group"; any
            ' other value, including an empty one, is not a group.
            Case "Group"
                Return True
            Case Else
                Return False

        End Select
    End Function

    ''' <summary>
    ''' [機  能] 再表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpBoxInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'リストビューの作成
        DispListView()

    End Sub

    ''' <summary>
    ''' [機  能]ソート処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoSort()
        With lstBox
            ' ソート処理を実装する
            ' ListViewItemSorterを設定する
            .ListViewItemSorter = New CListViewComparer(myColumnModes)
            ' リストビューソート処理
            .Sort()
        End With

    End Sub

    ''' <summary>
    ''' リフレッシュ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refrash()
        ' Refreshing rebuilds and re-sorts the whole list from the current device data.
        DispListView()
    End Sub

End Class
End Namespace
