' Shows the device's user boxes in the lstBox list view, one row per box, with columns chosen and
' ordered by the plugin parameters, and a label giving the box total. On load, DispListView fills
' and sorts the list, and DispEntryCount sets the count label. GetItemData maps an item number to
' the text of one cell. myInit must run before any display call, because it captures the unit text
' from the label's design-time caption before DispEntryCount overwrites it.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Box
Imports DRADEVIO.bt.psa.v2.Library.code
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace GUI.MdiChild.BoxInfo
Public Class MfpBoxInfo
    Inherits AbstractMfpView

#Region "フィールド"
    ''List用定数
    ''Listの表示設定
    Private myColumnModes As CListViewComparer.EComparerMode()

    ''アイテム単位
    Private myItemUnit As String
    ''アイテム分割単位
    Private mySpltUnit As String
#End Region

#Region "プロパティ"
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' The base constructor gets the device and parameter objects that the display methods read.
    ''' myInit runs after InitializeComponent because it reads lstBox and lblBoxItemCount, which
    ''' InitializeComponent creates.
    ''' </summary>
    Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal _DeviceInfo As v4.DataObjectV401.CDevice, _
            ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()
        ' Loading the form fills the list and the label; construction only prepares the list and
        ' the text pieces.
        myInit()
    End Sub
#End Region

#Region "初期化処理"
    ''' <summary>
    ''' クラス生成時の初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        '' コントロールとツールチップのスタイルを設定
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)

        '' リストビューの初期化
        InitListView()

        '' アイテム単位を取得
        myItemUnit = Space(1) & Me.lblBoxItemCount.Text
        '' アイテム分割単位を取得
        mySpltUnit = Space(1) & "/" & Space(1)
    End Sub

    ''' <summary>
    ''' ListViewの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        '' ListViewの書式設定
        CFormUtility.SetListViewStyle(lstBox, Nothing, Nothing, True)

        '' カラム幅をパラメータの設定に従う
        Plugin.MitaLio.Utility.CBox.ResetListColumns(m_ParameterInfo.BoxListColumn, lstBox)

        '' ソートする列のフラグ
        ReDim myColumnModes(3)
        ' One sort mode per list column, indexed by column position, so four columns are expected;
        ' every column sorts as ASCII text.
        myColumnModes(0) = bt.psa.v2.Library.GUI.ListViewLibrary.CListViewComparer.EComparerMode.[String]
        myColumnModes(1) = bt.psa.v2.Library.GUI.ListViewLibrary.CListViewComparer.EComparerMode.[String]
        myColumnModes(2) = bt.psa.v2.Library.GUI.ListViewLibrary.CListViewComparer.EComparerMode.[String]
        myColumnModes(3) = bt.psa.v2.Library.GUI.ListViewLibrary.CListViewComparer.EComparerMode.[String]
    End Sub
#End Region

#Region "ボックス情報オブジェクト関連のメソッド"
    ''' <summary>
    ''' ユーザーボックス数を取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UserBoxCount() As Integer
        Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.Count
    End Function
    ''' <summary>
    ''' 掲示板ボックス数を取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BulletinBoardBoxCount() As Integer
        Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList.Count
    End Function
    ''' <summary>
    ''' 中継ユーザーボックス数を取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RelayBoxCount() As Integer
        Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList.Count
    End Function

    ''' <summary>
    ''' ユーザーボックス情報オブジェクトを取得
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UserBoxObject(ByVal intIndex As Integer) As CBoxInfo
        ' intIndex must be between 0 and UserBoxList.Count - 1; DispListView only passes indexes
        ' in that range.
        Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.Item(intIndex)
    End Function
    ''' <summary>
    ''' 掲示板ボックス情報オブジェクトを取得
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BulletinBoardBoxObject(ByVal intIndex As Integer) As CBoxInfo
        Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList.Item(intIndex)
    End Function
    ''' <summary>
    ''' 中継ユーザーボックス情報オブジェクトを取得
    ''' </summary>
    ''' <param name="intIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RelayBoxObject(ByVal intIndex As Integer) As CBoxInfo
        Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList.Item(intIndex)
    End Function

    ''' <summary>
    ''' ボックス情報をリストに出力する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispListView()
        ' The wait cursor covers both the rebuild and the sort, which DoSort runs after EndUpdate.
        Me.Cursor = Cursors.WaitCursor

        Dim intCntUser As Integer
        Dim intCntColumn As Integer

        Dim lvi As ListViewItem

        With Me.lstBox
            .BeginUpdate()
            .Items.Clear()
            ' The sorter is detached while rows are added, so the list does not re-sort on each
            ' insert. DoSort attaches a new one at the end.
            .ListViewItemSorter = Nothing

            ''ユーザーボックス
            If UserBoxCount() > 0 Then
                For intCntUser = 0 To UserBoxCount() - 1
                    ' Column 0 always shows the BoxID (item 0), whatever the parameter's first
                    ' column says. Only user boxes become rows; bulletin board and relay boxes
                    ' appear only in the count label.
                    lvi = .Items.Add(GetItemData(UserBoxObject(intCntUser), 0))

                    With lvi
                        ''値設定
                        For intCntColumn = 1 To m_ParameterInfo.BoxListColumn.Count - 1
                            If m_ParameterInfo.BoxListColumn.Item(intCntColumn).ColumnVisible Then
                                .SubItems.Add(GetItemData(UserBoxObject(intCntUser), m_ParameterInfo.BoxListColumn.Item(intCntColumn).ItemNo))
                            End If
                        Next
                        ' The Tag holds the box's index in UserBoxList, so a row can be traced
                        ' back to its CBoxInfo after sorting.
                        .Tag = intCntUser
                    End With
                Next
            End If

            .EndUpdate()
        End With

        DoSort()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' データ取得
    ''' </summary>
    ''' <param name="objBoxInfo"></param>
    ''' <param name="intItemNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objBoxInfo As CBoxInfo, ByVal intItemNo As Integer) As String
        With objBoxInfo
            ' Item numbers 0 to 4 select BoxID, name, attribute text, creator and TrackID; any
            ' other number gives an empty cell.
            Select Case intItemNo
                Case 0
                    Return .BoxID
                Case 1
                    Return .ComInf.BoxName
                Case 2
                    Return m_ParameterInfo.GetBoxAttribute(.ComInf.BoxAttribute.Attribute)
                Case 3
                    ' The creator name is shown only for boxes whose attribute is not a group. An
                    ' empty name is shown as " - " so the cell is never blank.
                    If IsBoxAttributeGroup(.ComInf.BoxAttribute.Attribute) = False Then
                        If .CreateInf.UserName = "" Then
                            Return " - "
                        Else
                            Return .CreateInf.UserName
                        End If
                    Else
                        Return " - "
                    End If
                Case 4
                    ' TrackID is the reverse of case 3: it is shown only for group boxes, and
                    ' every other box gets " - ".
                    If IsBoxAttributeGroup(.ComInf.BoxAttribute.Attribute) Then
                        Return .TrackID
                    Else
                        Return " - "
                    End If
                Case Else
                    Return ""
            End Select
        End With
    End Function

    Private Function IsBoxAttributeGroup(ByVal strAttribute As String) As Boolean
        ' The match is exact and case-sensitive, so only the string "Group" counts as a group
        ' attribute.
        Select Case strAttribute
            Case "Group"
                Return True
        End Select
        Return False
    End Function
#End Region

#Region "イベント"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MfpBoxInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DispListView()
        DispEntryCount()
    End Sub

    ''' <summary>
    ''' ソート
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoSort()
        With lstBox
            ''リストソート
            .ListViewItemSorter = New CListViewComparer(myColumnModes)
            .Sort()
        End With
    End Sub

    Private Sub MfpBoxInfo_SizeChanged(sender As Object, e As System.EventArgs) Handles MyBase.SizeChanged
    End Sub

    ''' <summary>
    ''' アイテム数表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispEntryCount()
        ' The total adds user, bulletin board and relay boxes. For example, 3 + 1 + 0 with a
        ' caption of "items" gives "4 / 1000 items".
        Me.lblBoxItemCount.Text = (UserBoxCount() + BulletinBoardBoxCount() + RelayBoxCount()).ToString() & mySpltUnit & 1000 & myItemUnit
    End Sub

    ''' <summary>
    ''' リフラッシュ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refrash()
        ' This rebuilds and re-sorts only the list; the count label keeps the text set at load.
        Me.DispListView()
    End Sub
#End Region


End Class
End Namespace
