' Shows a device's user boxes in a list view, one row per box, with a status column and one column
' per visible entry of the parameter column settings. The constructor runs the base setup, the
' designer setup and then myInit, which styles the controls, builds the columns and fills the sort
' modes. DispListView is called on Load and again by Refrash, rebuilding every row from
' UserBoxList; GetItemData turns each box and column item number into display text. DispListView
' ends with DoSort, which sorts through a comparer built from myColumnModes.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box

Namespace GUI.MdiChild.BoxInfo
''' <summary>
''' The form reads its data through the device, parameter and management objects passed to the base
''' class and exposed as m_DeviceInfo and m_ParameterInfo.
''' </summary>
Public Class MfpBoxList
    Inherits AbstractMfpView

    ''' <summary>
    ''' Sort mode per list column, by column index: index 1 is compared as an integer and the rest
    ''' as strings; DoSort hands it to each new comparer.
    ''' </summary>
    Private myColumnModes As CListViewComparer.EComparerMode()
    Private mySpltUnit As String


#Region "フォームイベント"

    '---------------------------------------------------------------------
    'フォーム初期処理
    '---------------------------------------------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        'この呼び出しはデザイナで必要です。
        InitializeComponent()

        '初期処理をまとめる
        myInit()
    End Sub

    Private Sub myInit()

        'コントロールのスタイル制御
        CFormUtility.SetControlStyle(Me, ToolTip1)
        ' The columns must exist before DispListView adds sub-items, so this runs in the
        ' constructor, ahead of the Load event.
        InitListView()

        'フォーマット分割文字列（半角１スペース+/+半角１スペース）
        mySpltUnit = Space(1) + "/" + Space(1)

    End Sub

    '---------------------------------------------------------------------
    '機能： リストビュー初期処理
    '---------------------------------------------------------------------
    Private Sub InitListView()

        'リストビューの初期化処理
        CFormUtility.SetListViewStyle(Me.lstBox, Nothing, Nothing, True)

        'カラム設定
        CBox.ResetListColumns(Me.m_ParameterInfo.BoxListColumn, Me.lstBox)

        '列ヘッダークリックイベント処理用
        ReDim myColumnModes(5)
        myColumnModes(0) = CListViewComparer.EComparerMode.String
        ' Only the second column is compared numerically; the other five use string order.
        myColumnModes(1) = CListViewComparer.EComparerMode.Integer
        myColumnModes(2) = CListViewComparer.EComparerMode.String
        myColumnModes(3) = CListViewComparer.EComparerMode.String
        myColumnModes(4) = CListViewComparer.EComparerMode.String
        myColumnModes(5) = CListViewComparer.EComparerMode.String

    End Sub

    '------------------------------------------------------------------------
    ' ユーザーボックス一覧表示処理
    '------------------------------------------------------------------------
    Private Function UserBoxCount() As Integer
        ' The count and the object lookups below all read the live box lists on m_DeviceInfo, so a
        ' refresh shows whatever those lists hold at that moment.
        Return Me.m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.Count
    End Function

    '------------------------------------------------------------------------
    ' 掲示板ボックス一覧表示処理
    '------------------------------------------------------------------------
    Private Function BulletinBoardBoxCount() As Integer
        Return Me.m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList.Count
    End Function

    '------------------------------------------------------------------------
    ' 中継ボックス一覧表示処理
    '------------------------------------------------------------------------
    Private Function RelayBoxCount() As Integer
        Return Me.m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList.Count
    End Function

    ''' <summary>
    ''' The index is passed straight to the list, so it must lie between 0 and the count minus one.
    ''' </summary>
    Private Function UserBoxObject(ByVal intIndex As Integer) As CBoxInfo
        Return Me.m_DeviceInfo.DeviceData.DeviceBox.UserBoxList(intIndex)
    End Function

    Private Function BulletinBoardBoxObject(ByVal intIndex As Integer) As CBoxInfo
        Return Me.m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList(intIndex)
    End Function

    Private Function RelayBoxObject(ByVal intIndex As Integer) As CBoxInfo
        Return Me.m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList(intIndex)
    End Function

    '---------------------------------------------------------------------
    '機能： ボックス一覧表示処理
    '---------------------------------------------------------------------
    Public Sub DispListView()

        ' The wait cursor is put back at the end of the method, after the rows are built and
        ' sorted.
        Me.Cursor = Cursors.WaitCursor

        Dim i As Integer, j As Integer
        Dim lviCurItem As ListViewItem

        'リストビューコントロールの追加アイテムの描画を中断
        With lstBox
            .BeginUpdate()

            'リストビューを初期化
            .Items.Clear()
            ' The sorter is cleared so rows are added in list order, without sorting as each one
            ' is inserted; DoSort sets a new sorter once all rows exist.
            .ListViewItemSorter = Nothing

            '***** リストアイテム作成  ******************************************************

            'データが存在するかチェック
            If Me.UserBoxCount > 0 Then

                For i = 0 To (Me.UserBoxCount - 1)
                    ' Item number 0 falls to Case Else in GetItemData and yields an empty string,
                    ' which the status text below then replaces.
                    lviCurItem = .Items.Add(Me.GetItemData(Me.UserBoxObject(i), 0))

                    '編集状態：追加、修正、削除
                    If Me.UserBoxObject(i).EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' The first column shows the edit status: Appended and Registered get
                        ' their own message, and any other flag is shown with the Modified
                        ' message.
                        lviCurItem.Text = Me.m_ParameterInfo.GetStatusMessage(CEnumDefine.EEditFlag.Appended)
                    ElseIf Me.UserBoxObject(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                        lviCurItem.Text = Me.m_ParameterInfo.GetStatusMessage(CEnumDefine.EEditFlag.Registered)
                    Else
                        lviCurItem.Text = Me.m_ParameterInfo.GetStatusMessage(CEnumDefine.EEditFlag.Modified)
                    End If

                    With lviCurItem
                        'サブアイテム追加
                        For j = 1 To Me.m_ParameterInfo.BoxListColumn.Count - 1
                            If Me.m_ParameterInfo.BoxListColumn(j).ColumnVisible = True Then
                                .SubItems.Add(Me.GetItemData(Me.UserBoxObject(i), Me.m_ParameterInfo.BoxListColumn(j).ItemNo))
                            End If
                        Next 'j
                        ' The row keeps its position in UserBoxList as its tag, so it still maps
                        ' to its box after sorting reorders the rows.
                        .Tag = i

                    End With

                Next 'i
            End If

            'リストビューコントロールの追加アイテムの描画を再開
            .EndUpdate()

        End With

        'ソート処理
        DoSort()

        Me.Cursor = Cursors.Default

    End Sub

    '---------------------------------------------------------------------
    'サブアイテム表示処理
    '---------------------------------------------------------------------
    Private Function GetItemData(ByVal objBoxInfo As CBoxInfo, ByVal intItemNo As Integer) As String

        ' Maps a column item number to display text for one box; any number outside 1 to 7 gives
        ' an empty string.
        Select Case intItemNo

            'ボックスTSI
            Case 1
                Return objBoxInfo.BoxID

                'ボックス名
            Case 2
                Return objBoxInfo.ComInf.BoxName

                'ボックス属性
            Case 3
                Return Me.m_ParameterInfo.GetBoxAttribute(objBoxInfo.ComInf.BoxAttribute.Attribute)

                'パスワード作成者名
            Case 4
                If Not Me.IsBoxAttributeGroup(objBoxInfo.ComInf.BoxAttribute.Attribute) Then
                    ' A non-group box with an empty user name shows " - ", the same placeholder
                    ' used for group boxes.
                    If objBoxInfo.CreateInf.UserName = "" Then
                        Return " - "
                    Else
                        Return objBoxInfo.CreateInf.UserName
                    End If

                Else
                    Return " - "
                End If

                'グループ名
            Case 5
                ' Group boxes show their TrackID in this column; every other attribute shows " -
                ' ", the reverse of case 4.
                If Me.IsBoxAttributeGroup(objBoxInfo.ComInf.BoxAttribute.Attribute) Then
                    Return objBoxInfo.TrackID
                Else
                    Return " - "
                End If

                '一般Format自動変換
            Case 6
                ' Both flag columns show the parameter on or off message rather than the raw
                ' Boolean.
                If objBoxInfo.IsGenFormatAutoCnv = True Then
                    Return Me.m_ParameterInfo.OnMessage
                Else
                    Return Me.m_ParameterInfo.OffMessage
                End If

                'SMB暗号化
            Case 7
                If objBoxInfo.IsSmbEncryption = True Then
                    Return Me.m_ParameterInfo.OnMessage
                Else
                    Return Me.m_ParameterInfo.OffMessage
                End If

            Case Else

                Return ""

        End Select

    End Function

    Private Function IsBoxAttributeGroup(ByVal strAttribute As String) As Boolean

        ' The match is exact and case-sensitive, so only the string "Group" counts as a group
        ' attribute.
        Select Case strAttribute

            Case "Group"
                Return True

            Case Else
                Return False

        End Select

    End Function

#End Region

#Region "フォームイベント"

    '---------------------------------------------------------------------
    '機能： フォーム Load イベントの処理
    '引数： sender       : イベントのソース
    '       e            : イベントデータ
    '---------------------------------------------------------------------
    Private Sub MfpBoxInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'リストビュー一覧表示処理
        DispListView()
    End Sub

#End Region

#Region "他のフォーム制御"

    '---------------------------------------------------------------------
    '機能： リストビューのソート処理
    '---------------------------------------------------------------------
    Private Sub DoSort()

        ' A fresh comparer is built on every call from the current myColumnModes, and assigning it
        ' before Sort makes later inserts keep that order.
        Me.lstBox.ListViewItemSorter = New CListViewComparer(Me.myColumnModes)
        Me.lstBox.Sort()

    End Sub

#End Region

#Region "abstractMfpViewのオーバーライド"

    Public Sub Refrash()

        ' Rebuilds the whole list from the current box data, with the same clearing and sorting as
        ' on first load.
        DispListView()

    End Sub

#End Region

End Class
End Namespace
