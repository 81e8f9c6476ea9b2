' Lets the user pick one registered group abbreviated destination and shows its display number and
' name. ObjectToGUI stores the current selection, parameter info and device, fills a separate
' ListView with the registered groups and refreshes the labels. The browse button hands that
' ListView to an FSelectList dialog and, on OK, stores the chosen ID and refreshes the labels
' again. GUIToObject returns the selected display number, which mySelectGroupNo holds between
' these calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Components

Namespace GUI.Setting.Address.UserControl

    ''' <summary>
    ''' グループ選択コントロール
    ''' </summary>
    Public Class UCtlSelectGroup
        Inherits System.Windows.Forms.UserControl

#Region " windows のフォーム デザイナで生成されたコード "

        ''' <summary>
        '''コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()

            'この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            '初期化処理は InitializeComponent() 呼び出しの後で追加します。
            Call myInit()
        End Sub

#End Region

#Region " メンバー変数定義 "

        ''' <summary>選択されたグループの番号文字列</summary>
        Private mySelectGroupNo As String

        ''' <summary>デバイス情報クラス(処理中デバイス)</summary>
        Private myDeviceInfo As CDevice
        ''' <summary>パラメータ情報クラス</summary>
        Private myParameterInfo As CParameterInfo
        ''' <summary>グループ短縮宛先コレクションクラス</summary>
        Private myGroupAbbrCollection As CGroupAbbrCollection
        ''' <summary>グループ短縮宛先選択リスト</summary>
        Private myGroupAbbrList As ListView

#End Region

#Region " 初期化処理 "

        ''' <summary>
        ''' Runs once from the constructor after InitializeComponent, so the selection starts empty
        ''' and the list gets its columns here; later loads only refill rows.
        ''' </summary>
        Private Sub myInit()
            'メンバー変数を初期化
            mySelectGroupNo = ""
            myGroupAbbrList = New ListView()
            Call InitListView()
        End Sub


        ''' <summary>
        ''' コントロール内のコンポーネント初期化処理
        ''' </summary>
        ''' <remarks>必須入力表示</remarks>
        Public Sub InitControl()
            '必須区分の設定
            lblTitleGroupNo.Text += "*"
        End Sub

#End Region

#Region " GUI←→内部保存クラスの値の移送 "

        ''' <summary>
        ''' GUI→内部クラスの値に移送<BR/>
        ''' </summary>
        Public Sub GUIToObject(ByRef strGroupAbbr As String)
            ' Hands back the held display group number as is, so it reflects the last ObjectToGUI
            ' or dialog OK, not the label text.
            strGroupAbbr = mySelectGroupNo
        End Sub

        ''' <summary>
        ''' 内部クラスの値を→GUIに移送<BR/>
        ''' </summary>
        ''' <param name="objAddressInfo">アドレス情報クラス</param>
        ''' <param name="objParameterInfo">パラメータ情報クラス</param>
        ''' <param name="objDeviceInfo">デバイス情報クラス(処理中デバイス)</param>
        ''' <param name="enmSendGroupType">送信グループ区分</param>
        ''' <param name="enmTargetModelType">対象機種区分</param>
        Public Sub ObjectToGUI(ByVal objAddressInfo As Device.Address.Parameter.CAddressInfo, _
                               ByVal objParameterInfo As CParameterInfo, _
                               ByVal objDeviceInfo As CDevice, _
                               ByVal enmSendGroupType As Device.Common.CEnumDefine.SendGroupType, _
                               ByVal enmTargetModelType As Device.Common.CEnumDefine.TargetModelType)
            mySelectGroupNo = objAddressInfo.DispGroupAbbrNo
            ' myParameterInfo must be set before CreateListView, which calls GetSendGroupName for
            ' each row.
            myParameterInfo = objParameterInfo
            myDeviceInfo = objDeviceInfo
            ' Both the list and the label lookup iterate the collection returned by Copy, not the
            ' device's own collection reference.
            myGroupAbbrCollection = myDeviceInfo.DeviceData.Address.GroupAbbrCollection.Copy
            ' The list is built first and the labels second; DispData matches against
            ' mySelectGroupNo set above.
            Call CreateListView(enmSendGroupType, enmTargetModelType)
            Call DispData()
        End Sub

#End Region

#Region " リストビュー初期化処理(共通) "

        ''' <summary>
        ''' リストビューの設定を行います。<BR/>
        ''' </summary>
        Private Sub InitListView()

            ' Columns are added only once, here; a width of -2 makes the last column size itself
            ' to its header text.
            With myGroupAbbrList
                '見出しを設定
                .Columns.Add(Library.CResource.GetResource("ListColumn_Select", "", ""), 80, HorizontalAlignment.Left)
                .Columns.Add(Library.CResource.GetResource("ListColumn_GroupNo", "", ""), 120, HorizontalAlignment.Left)
                .Columns.Add(Library.CResource.GetResource("ListColumn_GroupName", "", ""), -2, HorizontalAlignment.Left)
            End With
        End Sub


        ''' <summary>
        ''' グループリストビューの内容を作成します
        ''' </summary>
        ''' <param name="enmSendGroupType">送信グループ区分</param>
        ''' <param name="enmTargetModelType">対象機種区分</param>
        Private Sub CreateListView(ByVal enmSendGroupType As Device.Common.CEnumDefine.SendGroupType, _
                                   ByVal enmTargetModelType As Device.Common.CEnumDefine.TargetModelType)
            '更新
            Dim newItem As ListViewItem

            Dim index As Integer
            Dim intIndex As Integer = -1
            index = 0
            With myGroupAbbrList
                .BeginUpdate()

                ' Rows are cleared on each load so repeated ObjectToGUI calls don't stack, and the
                ' sorter is removed so rows stay in collection order.
                .Items.Clear()
                .ListViewItemSorter = Nothing
                '宛先のリストを設定
                Dim objGroup As Device.Address.CGroupAbbr
                For Each objGroup In myGroupAbbrCollection
                    '登録済みかをみて判断する
                    If IsView(objGroup, enmSendGroupType, enmTargetModelType) Then
                        ' The first column is left blank as the selection column; the display
                        ' number, name and send group name follow, and Tag keeps the internal
                        ' GroupAbbrNo.
                        newItem = .Items.Add("")
                        With newItem
                            .SubItems.Add(objGroup.DispGroupAbbrNo)
                            .SubItems.Add(objGroup.Name)
                            .SubItems.Add(myParameterInfo.GetSendGroupName(objGroup.SendGroup))
                            .Tag = objGroup.GroupAbbrNo
                        End With
                        index = index + 1
                    End If
                Next
                .EndUpdate()
            End With
        End Sub

        ''' <summary>
        ''' リストに表示するか否か？
        ''' </summary>
        ''' <param name="objGroupAbbr">グループ短縮宛先</param>
        ''' <param name="enmSendGroupType">送信グループ区分</param>
        ''' <param name="enmTargetModelType">対象機種区分</param>
        Private Function IsView(ByVal objGroupAbbr As CGroupAbbr, _
                                ByVal enmSendGroupType As Device.Common.CEnumDefine.SendGroupType, _
                                ByVal enmTargetModelType As Device.Common.CEnumDefine.TargetModelType) As Boolean
            ' Only groups flagged IsEntry are listed; the send group and model arguments do not
            ' affect the result.
            If objGroupAbbr.IsEntry Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' グループの内容を表示
        ''' </summary>
        Private Sub DispData()
            Dim objGroupAbbr As CGroupAbbr
            ' Labels are cleared first so they stay blank when no group's display number matches
            ' the selection; the first match ends the search.
            lblGroupNo.Text = ""
            lblGroupName.Text = ""
            For Each objGroupAbbr In myGroupAbbrCollection
                '☆ DispGroupAbbrNoを使用 2009/06/18
                If objGroupAbbr.DispGroupAbbrNo = mySelectGroupNo Then
                    lblGroupNo.Text = objGroupAbbr.DispGroupAbbrNo
                    lblGroupName.Text = objGroupAbbr.Name
                    Exit For
                End If
            Next

            ' Focus returns to the browse button after every refresh, including the one after the
            ' dialog closes.
            btnBrowse_AcsD.Focus()
        End Sub


        ''' <summary>
        ''' 参照ボタン押下イベント
        ''' </summary>
        ''' <param name="sender">イベントの発生源オブジェクト</param>
        ''' <param name="e">発生したイベントのデータ</param>
        Private Sub btnBrowse_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse_AcsD.Click
            ' The dialog receives the same ListView that CreateListView filled and is seeded with
            ' the current selection.
            With New FSelectList(ParentForm, myParameterInfo, myDeviceInfo, myGroupAbbrList, "TreeItem_GroupSetting", FSelectList.DataType.SelectGroup)
                .SelectedID = mySelectGroupNo
                ' Only OK replaces the selection; any other result keeps the previous value and
                ' labels.
                If .ShowDialog() = DialogResult.OK Then
                    mySelectGroupNo = .SelectedID
                    Call DispData()
                End If
                .Dispose()
            End With
        End Sub

#End Region

    End Class

End Namespace
