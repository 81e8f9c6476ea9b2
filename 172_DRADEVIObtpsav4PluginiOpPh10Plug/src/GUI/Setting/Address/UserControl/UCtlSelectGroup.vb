' Shows the currently chosen group number and name in two labels and lets the user replace that
' choice through a list dialog. ObjectToGUI must run first: it stores the selected display number
' and the parameter and device info, takes a copy of the device's group collection, fills a
' ListView built in code from that copy and refreshes the labels. The browse button hands that
' ListView to FSelectList and, on OK, stores the returned ID and refreshes the labels again.
' GUIToObject then reports the stored display number back to the caller.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectGroup

    '///////////////////////////////////////////////////////////////////
    '   変数定義
    Dim mySelectGroupNo As String                                   'インデックス番号

    Private myDeviceInfo As CDevice                                 'デバイス情報

    Private myParameterInfo As CParameterInfo                       'パラメータ情報

    ''' <summary>
    ''' Working copy filled by ObjectToGUI; CreateListView and DispData both iterate this copy
    ''' rather than the device's own collection.
    ''' </summary>
    Private myGroupAbbrCollection As CGroupAbbrCollection           'グループ情報コレクション

    ''' <summary>
    ''' Created in code rather than by the designer; it is filled by CreateListView and passed to
    ''' FSelectList as the list to choose from.
    ''' </summary>
    Private myGroupAbbrList As ListView

    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能: 初期呼び出し関数
    '/////////////////////////////////////////////////////////////////////////////////
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit()
    End Sub

    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能: : 変数の初期化
    '/////////////////////////////////////////////////////////////////////////////////
    Private Sub myInit()

        '変数の初期化
        Me.mySelectGroupNo = ""

        '一覧の初期化
        Me.myGroupAbbrList = New System.Windows.Forms.ListView
        ' Columns are added once here, so later calls to CreateListView replace only the items and
        ' keep the headers.
        Call Me.InitListView()

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能:　コントロールの初期化
    '　　引数: none
    '/////////////////////////////////////////////////////////////////////////////////
    Public Sub InitControl()

        ' Appends a marker on each call, so calling it twice turns a title "Group" into "Group**";
        ' call it once per control.
        Me.lblTitleGroupNo.Text += "*"

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能: コントロールの値に従って値を格納する
    '　　引数: (out)strGroupAbbr グループアブレ番号
    '　　戻値: none
    '/////////////////////////////////////////////////////////////////////////////////
    Public Sub GUIToObject(ByRef strGroupAbbr As String)

        ' Returns the display number, the same value DispData compares against, or the empty value
        ' set in myInit if nothing was chosen.
        strGroupAbbr = Me.mySelectGroupNo

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能: オブジェクトの値をコントロールにセットする
    '　　引数: (in)objAddressInfo 宛先情報
    '　　　　　(in)objParameterInfo パラメータ情報
    '　　　　　(in)objDeviceInfo デバイス情報
    '　　　　　(in)enmSendGroupType 送信グループタイプ
    '　　　　　(in)enmTargetModelType 対象機種タイプ
    '　　戻値: none
    '/////////////////////////////////////////////////////////////////////////////////
    Public Sub ObjectToGUI(ByVal objAddressInfo As CAddressInfo, _
                           ByVal objParameterInfo As iOpPh10Plugin.GUI.CParameterInfo, _
                           ByVal objDeviceInfo As CDevice, _
                           ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
                           ByVal enmTargetModelType As CEnumDefine.TargetModelType)

        '選択値の設定
        Me.mySelectGroupNo = objAddressInfo.DispGroupAbbrNo

        'パラメータ情報
        Me.myParameterInfo = objParameterInfo

        'デバイス情報
        Me.myDeviceInfo = objDeviceInfo

        'データのコピーを生成
        Me.myGroupAbbrCollection = CType(Me.myDeviceInfo.DeviceData.Address.GroupAbbrCollection.Copy, CGroupAbbrCollection)

        '一覧の生成
        Call Me.CreateListView(enmSendGroupType, enmTargetModelType)

        '表示
        Call Me.DispData()

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能: 一覧の初期化
    '　　引数: none
    '　　戻値: none
    '/////////////////////////////////////////////////////////////////////////////////
    Private Sub InitListView()

        With Me.myGroupAbbrList

            ' Widths are in pixels; the third column uses -2, which WinForms treats as auto-size
            ' to the header or the remaining width.
            .Columns.Add(Library.CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
            .Columns.Add(Library.CResource.GetResource("ListColumn_GroupNo", "", ""), 120, HorizontalAlignment.Left)
            .Columns.Add(Library.CResource.GetResource("ListColumn_GroupName", "", ""), -2, HorizontalAlignment.Left)

        End With

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能: コントロール表示前に一覧を生成する
    '　　引数: (in)enmSendGroupType 送信グループタイプ
    '　　　　　(in)enmTargetModelType 対象機種タイプ
    '　　戻値: none
    '/////////////////////////////////////////////////////////////////////////////////
    Private Sub CreateListView(ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
                                ByVal enmTargetModelType As CEnumDefine.TargetModelType)

        Dim intSelectIndex As Integer = -1                                  'item選択事の位置特定用
        Dim intArrayCnt As Integer                                          '一覧の表示件数

        Dim objListItem As ListViewItem
        Dim objGroupAbbr As CGroupAbbr

        With Me.myGroupAbbrList

            '一覧のクリア
            .BeginUpdate()
            .Items.Clear()
            ' Removing any custom comparer before adding lets the items keep the order of the
            ' collection.
            .ListViewItemSorter = Nothing

            '表示件数の初期化
            intArrayCnt = 0

            '表示データを追加
            For Each objGroupAbbr In Me.myGroupAbbrCollection

                '一覧表示判定
                If Me.IsView(objGroupAbbr, enmSendGroupType, enmTargetModelType) = True Then

                    '一覧に項目を追加
                    objListItem = .Items.Add("")
                    With objListItem

                        ' The first cell holds the empty text passed to Items.Add, so the group
                        ' number, name and send-group name land in the second, third and fourth
                        ' cells.
                        .SubItems.Add(objGroupAbbr.DispGroupAbbrNo)
                        .SubItems.Add(objGroupAbbr.Name)
                        .SubItems.Add(Me.myParameterInfo.GetSendGroupName(objGroupAbbr.SendGroup))
                        ' Tag carries the internal GroupAbbrNo, whereas the visible cell and
                        ' mySelectGroupNo use DispGroupAbbrNo.
                        .Tag = objGroupAbbr.GroupAbbrNo
                    End With

                    '表示数カウントアップ
                    intArrayCnt += 1

                End If

            Next objGroupAbbr

            ' Paired with BeginUpdate so the control redraws once, after all items are added.
            .EndUpdate()

        End With

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能: 一覧に表示するかどうかを判定する
    '　　引数: (in)objGroupAbbr グループ情報
    '　　　　　(in)enmSendGroupType 送信グループタイプ
    '　　　　　(in)enmTargetModelType 対象機種タイプ
    '　　戻値: True 表示する / False 表示しない
    '/////////////////////////////////////////////////////////////////////////////////
    Private Function IsView(ByVal objGroupAbbr As CGroupAbbr, _
                            ByVal enmSendGroupType As CEnumDefine.SendGroupType, _
                            ByVal enmTargetModelType As CEnumDefine.TargetModelType) As Boolean

        Dim blnRet As Boolean = False

        ' Only the IsEntry flag decides; the send-group and model-type arguments are not
        ' consulted, so every registered group is listed whatever their values.
        If objGroupAbbr.IsEntry Then
            blnRet = True
        End If

        Return (blnRet)

    End Function
    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能: テキストの初期化と設定
    '　　引数: none
    '　　戻値: none
    '/////////////////////////////////////////////////////////////////////////////////
    Private Sub DispData()

        Dim objGroupAbbr As CGroupAbbr

        ' The labels are cleared first so that when no group matches the selection they stay blank
        ' instead of showing the previous group.
        Me.lblGroupNo.Text = ""
        Me.lblGroupName.Text = ""

        '番号に一致する一覧データを探してデータをセット
        For Each objGroupAbbr In Me.myGroupAbbrCollection

            ' Compares display numbers; the first matching entry wins and ends the search.
            If objGroupAbbr.DispGroupAbbrNo = Me.mySelectGroupNo Then

                Me.lblGroupNo.Text = objGroupAbbr.DispGroupAbbrNo
                Me.lblGroupName.Text = objGroupAbbr.Name
                Exit For

            End If
        Next objGroupAbbr

        ' Focus moves to the browse button after every refresh, including after the dialog closes
        ' with OK.
        Me.btnBrowse_AcsD.Focus()

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////
    '　　機能: 参照ボタンクリック
    '/////////////////////////////////////////////////////////////////////////////////
    Private Sub btnBrowse_AcsD_Click(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click

        Dim objDialog As FSelectList

        ' ObjectToGUI must have run before this, since the parameter info, device info and filled
        ' list are handed to the dialog.
        objDialog = New FSelectList(Me.ParentForm, Me.myParameterInfo, Me.myDeviceInfo, Me.myGroupAbbrList, "TreeItem_GroupSetting", FSelectList.DataType.SelectGroup)
        With objDialog

            .SelectedID = Me.mySelectGroupNo
            ' Any result other than OK leaves the previous selection and labels untouched.
            If .ShowDialog = DialogResult.OK Then

                Me.mySelectGroupNo = .SelectedID

                Call DispData()
            End If

        End With
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is released
        ' explicitly here.
        objDialog.Dispose()

    End Sub

End Class

End Namespace
