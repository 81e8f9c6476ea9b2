' Shows a device's user boxes in a sortable list view. The list view's columns and sort modes are
' set up first, and the rows are rebuilt on load or on refresh. Each row reads from the box lists
' in m_DeviceInfo, and the column layout and display text come from m_ParameterInfo. Each row's
' first column shows the box's edit status. The other cells are filled by matching each visible
' configured column's ItemNo to a field of the box. After every rebuild, the rows are sorted again
' with a comparer built from the stored column modes.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility


Namespace GUI.MdiChild.BoxInfo

    Partial Public Class MfpBoxList
        Inherits AbstractMfpView

        ''' <summary>
        ''' Holds one comparer mode for each of six list view column positions. These modes are
        ''' handed to CListViewComparer every time the rows are sorted.
        ''' </summary>
        Private myColumnModes() As CListViewComparer.EComparerMode
        '区切り線
        Private mySpltUnit As String

#Region " 初期化処理 "
        Private Sub myInit()
            ' Applies the shared control styling before the list view is set up. The separator
            ' string built below is a space, a slash and a space.
            CFormUtility.SetControlStyle(Me, ToolTip1)
            Me.InitListView()
            '区切り線を作成する
            mySpltUnit = Space(1) + "/" + Space(1)
        End Sub

        Private Sub InitListView()
            CFormUtility.SetListViewStyle(Me.lstBox, Nothing, Nothing, True)
            ' Rebuilds the list view's columns from the configured BoxListColumn entries, so the
            ' columns match the entries that GetItemData fills.
            CBox.ResetListColumns(m_ParameterInfo.BoxListColumn, Me.lstBox)

            ReDim myColumnModes(5)
            myColumnModes(0) = CListViewComparer.EComparerMode.STRING
            ' Position 1 is the only position compared as an integer. Positions 0 and 2 to 5 are
            ' compared as strings.
            myColumnModes(1) = CListViewComparer.EComparerMode.INTEGER
            myColumnModes(2) = CListViewComparer.EComparerMode.STRING
            myColumnModes(3) = CListViewComparer.EComparerMode.STRING
            myColumnModes(4) = CListViewComparer.EComparerMode.STRING
            myColumnModes(5) = CListViewComparer.EComparerMode.STRING
        End Sub
#End Region

#Region "ユーザーボックス関連"
        Private Function UserBoxCount() As Integer
            ' Each of these helpers reads the device data again on every call, so it always
            ' reflects the current box lists.
            Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.Count
        End Function

        Private Function BulletinBoardBoxCount() As Integer
            Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList.Count
        End Function

        Private Function RelayBoxCount() As Integer
            Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList.Count
        End Function

        Private Function UserBoxObject(ByVal intIndex As Integer) As CBoxInfo
            Return m_DeviceInfo.DeviceData.DeviceBox.UserBoxList(intIndex)
        End Function

        Private Function BulletinBoardBoxObject(ByVal intIndex As Integer) As CBoxInfo
            Return m_DeviceInfo.DeviceData.DeviceBox.BulletinBoardBoxList(intIndex)
        End Function

        Private Function RelayBoxObject(ByVal intIndex As Integer) As CBoxInfo
            Return m_DeviceInfo.DeviceData.DeviceBox.RelayBoxList(intIndex)
        End Function

#End Region

#Region "画面リフレッシュ関連"
        '一覧を表示する
        Public Sub DispListView()
            Me.Cursor = Cursors.WaitCursor
            With lstBox
                .BeginUpdate()
                .Items.Clear()
                ' Removes the sorter before rows are added, so the list view does not re-sort on
                ' each insert. DoSort sets it again at the end.
                .ListViewItemSorter = Nothing
                Dim intSubItem As Integer
                Dim intBox As Integer
                '-------------------------
                'ユーザボックス
                '-------------------------
                If Me.UserBoxCount > 0 Then
                    For intBox = 0 To Me.UserBoxCount - 1
                        ' GetItemData with item number 0 falls to Case Else and returns an empty
                        ' string. The text is then overwritten below with the status message.
                        Dim myItem As ListViewItem = .Items.Add(Me.GetItemData(UserBoxObject(intBox), 0))
                        If Me.UserBoxObject(intBox).EditFlag = CEnumDefine.EEditFlag.Modified Then
                            myItem.Text = m_ParameterInfo.GetStatusMessage(CEnumDefine.EEditFlag.Modified)
                        ElseIf Me.UserBoxObject(intBox).EditFlag = CEnumDefine.EEditFlag.Appended Then
                            myItem.Text = m_ParameterInfo.GetStatusMessage(CEnumDefine.EEditFlag.Appended)
                        Else
                            myItem.Text = m_ParameterInfo.GetStatusMessage(CEnumDefine.EEditFlag.Registered)
                        End If
                        With myItem
                            ' Starts at entry 1 because entry 0 is the status column. Hidden
                            ' entries add no sub-item, so the following cells move left. For
                            ' example, if entry 2 is hidden, entry 3's data becomes sub-item 2.
                            For intSubItem = 1 To m_ParameterInfo.BoxListColumn.Count - 1
                                If m_ParameterInfo.BoxListColumn(intSubItem).ColumnVisible = True Then
                                    .SubItems.Add(GetItemData(Me.UserBoxObject(intBox), m_ParameterInfo.BoxListColumn(intSubItem).ItemNo))
                                End If
                            Next
                            ' Stores the row's index in UserBoxList, so a row can still be matched
                            ' to its box after sorting changes the row order.
                            .Tag = intBox
                        End With
                    Next
                End If
                .EndUpdate()
            End With

            ' Sorting happens after EndUpdate, once every row has been added.
            DoSort()
            Me.Cursor = Cursors.Default
        End Sub

        '指定した項目の内容を返す
        Private Function GetItemData(ByVal objBoxInfo As CBoxInfo, ByVal intItemNo As Integer) As String
            With objBoxInfo
                ' Item numbers with no matching case, including 0, give an empty string.
                Select Case intItemNo
                    Case 1 'ボックスID
                        Return .BoxID
                    Case 2 'ボックス名
                        Return .ComInf.BoxName
                    Case 3 'ボックス属性
                        Return m_ParameterInfo.GetBoxAttribute(.ComInf.BoxAttribute.Attribute)
                    Case 4 '作成者/管理者
                        ' For example, a box whose attribute is "Group" shows " - " as creator and
                        ' its TrackID as group ID. Any other box shows its user name (or " - " if
                        ' it is empty) and " - " as group ID.
                        If Me.IsBoxAttributeGroup(.ComInf.BoxAttribute.Attribute) = False Then
                            If .CreateInf.UserName = "" Then
                                Return " - "
                            Else
                                Return .CreateInf.UserName
                            End If
                        Else
                            Return " - "
                        End If
                    Case 5 'グループID
                        If Me.IsBoxAttributeGroup(.ComInf.BoxAttribute.Attribute) = False Then
                            Return " - "
                        Else
                            Return objBoxInfo.TrackID
                        End If
                    Case 6 '一般ファイル形式自動変換
                        If .IsGenFormatAutoCnv Then
                            Return m_ParameterInfo.OnMessage
                        Else
                            Return m_ParameterInfo.OffMessage
                        End If
                    Case 7
                        If .IsSmbEncryption Then
                            Return m_ParameterInfo.OnMessage
                        Else
                            Return m_ParameterInfo.OffMessage
                        End If
                    Case Else
                        Return ""
                End Select
            End With
        End Function

        Private Function IsBoxAttributeGroup(ByVal strAttribute As String) As Boolean
            ' Only the exact string "Group" counts as a group attribute.
            Select Case strAttribute
                Case "Group"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Private Sub MfpBoxInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            '一覧を表示する
            DispListView()
        End Sub

        Private Sub DoSort()
            With lstBox
                ' A new comparer is built on each sort from the column modes set in InitListView.
                .ListViewItemSorter = New CListViewComparer(myColumnModes)
                .Sort()
            End With
        End Sub
#End Region

#Region "全体のリフレッシュ"
        ''' <summary>
        ''' Public entry point that reloads all rows from the current device data, the same way the
        ''' form does on load.
        ''' </summary>
        Public Sub Refrash()
            '一覧を表示する
            DispListView()
        End Sub
#End Region

    End Class

End Namespace
