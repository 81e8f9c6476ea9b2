' Shows the version 5.0 track-setting templates of the device view in a four-column list and lets
' the user pick one, returning it through SelectedTemplate and SelectedTemplateV50. The
' constructor runs myInit, which sizes the form, builds the columns and can hide Cancel. The Load
' event then fills the rows through DispList. Each row's Tag holds its zero-based position in
' TrackTemplateListV50, and OK uses that position to take Copy() of the entry from both
' TrackTemplateList and TrackTemplateListV50. A template marked default is starred, preselected
' and remembered, so the use-default radio button can select it again while locking the list.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Track.Template
    Public Class FList

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, _
                       ByVal _DeviceInfo As DataobjectV613.CDevice, _
                       ByVal _VisibleCancelButton As Boolean)
            MyBase.New()

            'この呼び出しは Windows フォーム デザイナで必要です。
            InitializeComponent()

            'InitializeComponent() の呼び出しの後で初期化を追加します。
            myInit(_ParameterInfo, _DeviceInfo, _VisibleCancelButton)
        End Sub

#Region " プロパティ "
        ''' <summary>選択されたテンプレート(get)</summary>
        ReadOnly Property SelectedTemplate() As CTrackSettingTemplate
            Get
                ' Stays Nothing until OK is clicked, because myInit clears it and only btnOK_Click
                ' assigns it.
                Return myTemplate
            End Get
        End Property

        ''' <summary>
        ''' Filled together with SelectedTemplate from the same row index, so both come from the
        ''' same list position.
        ''' </summary>
        Public ReadOnly Property SelectedTemplateV50() As CTrackSettingTemplateV50
            Get
                Return myTemplateV50
            End Get
        End Property
#End Region

#Region " 定数定義 "
        ''' <summary>
        ''' Sub-item positions of the four columns, passed to each CListColumn in CreateListColumns
        ''' in this order.
        ''' </summary>
        Private Const SUBITEM_NUMBER As Integer = 0
        Private Const SUBITEM_NAME As Integer = 1
        Private Const SUBITEM_PRINT_ENABLED As Integer = 2
        Private Const SUBITEM_LIMIT_MANAGE As Integer = 3
#End Region

#Region " メンバー变数定義 "
        'カードリスト画面側情報
        Private myParameterInfo As CParameterInfo
        'プリンタ情報
        Private myDeviceInfo As DataObjectV613.CDevice
        'メッセージボックス用
        Private myMessageBox As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CMessageBox
        '出力したリストカラム項目
        Private myListColumnCollection As _
        DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumnCollection
        ' 選択されたテンプレート
        Private myTemplate As CTrackSettingTemplate
        ' 選択されたテンプレートバージョン 5.0
        Private myTemplateV50 As CTrackSettingTemplateV50

        Private LIMIT_MANAGE_TOTAL As String
        Private LIMIT_MANAGE_BW_COLOR As String
        Private LIMIT_MANAGE_COLOR As String
        Private LIMIT_MANAGE_BW As String
        Private LIMIT_MANAGE_NOTHING As String

        ''' <summary>
        ''' Row index of the template found as default by DispList, or -1 when none was found;
        ''' setDefaultTemplate reads it when the use-default option is checked.
        ''' </summary>
        Private myDefaultTemplate As Integer = -1
#End Region

#Region " Form のイベント "
#Region " FRMSelectAuthMode_Load "
        ''' <summary>
        ''' Rows are filled on Load, after the constructor has already built the columns, so
        ''' DispList only has to clear items.
        ''' </summary>
        Private Sub FList_Load(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load

            ' Listに項目を表示
            DispList()

        End Sub
#End Region
#Region " FRMSelectAuthMode_KeyDown "
        Private Sub FList_KeyDown(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles Me.KeyDown

            ' Alt+F4 is routed through the Cancel button so that closing this way sets the same
            ' Cancel result as clicking it.
            If (e.Alt = True) AndAlso (e.KeyCode = Keys.F4) Then
                btnCancel.PerformClick()
            End If
        End Sub
#End Region
#End Region

#Region " その他のイベント "

        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            ''アイテム選択
            ' global template

            Dim indexSeleted As Integer = lstAuthTemplate.SelectedItems(0).Tag

            ' SelectedItems(0) needs a selected row, which SetEnabledButtons ensures by disabling
            ' OK when nothing is selected; the Tag string, for example "2" on the row numbered
            ' "3", converts to the index used for both lists.
            myTemplate = myParameterInfo.FDeviceView.GetTemplate().TrackTemplateList(indexSeleted).Copy()

            ' version 5.0
            myTemplateV50 = myParameterInfo.FDeviceView.GetTemplate().TrackTemplateListV50(indexSeleted).Copy()

            ' With the form shown by ShowDialog, setting DialogResult closes it, and the caller
            ' then reads the two selected-template properties.
            Me.DialogResult = DialogResult.OK
        End Sub

#Region " btnCancel_Click "
        Private Sub btnCancel_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnCancel.Click

            ' Leaves both selected templates as Nothing, as myInit set them.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Sub
#End Region

        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            ' The help control was set up by SetFormStyle in myInit with the help folder path from
            ' the parameter info.
            Library.CFormUtility.DoShowHelp(Me, hlpSelectAuthMode)
        End Sub

#End Region

#Region " その他のロジック "
        ''' <summary>
        ''' 画面初期化
        ''' <param name="_ParameterInfo">カードリスト画面側情報</param>
        ''' <param name="_DeviceInfo">プリンタ情報</param>
        ''' <param name="_VisibleCancelButton"></param>
        ''' </summary>
        Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataobjectV613.CDevice, ByVal _VisibleCancelButton As Boolean)
            ' Kept for DispList and btnOK_Click, which read the template lists through FDeviceView
            ' and the mono flag from the device.
            myParameterInfo = _ParameterInfo
            myDeviceInfo = _DeviceInfo

            myMessageBox = New Library.CMessageBox(myParameterInfo.MessageBoxTitle)

            ' Cleared so the properties report no selection until OK is clicked.
            myTemplate = Nothing
            myTemplateV50 = Nothing

            '[画面サイズ設定]
            DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CFormUtility.SetFormStyle( _
               Me, _
               Library.CFormUtility.FormSizeType.Size_600_440, _
               btnOK, btnCancel, Nothing, _
               ttlSelectAuthMode, hlpSelectAuthMode, _
               myParameterInfo.HelpFolderPath, True, False, True)

            '[リスト項目初期化]
            InitListView()

            LIMIT_MANAGE_TOTAL = ""
            LIMIT_MANAGE_BW_COLOR = ""
            LIMIT_MANAGE_COLOR = ""
            LIMIT_MANAGE_BW = ""
            LIMIT_MANAGE_NOTHING = ""

            '[ボタン調整]
            If (_VisibleCancelButton = False) Then
                ' Without Cancel, OK moves into Cancel's place and the title-bar control box is
                ' removed, leaving OK as the visible way to finish the dialog.
                btnOK.Left = btnCancel.Left
                btnCancel.Visible = False
                Me.ControlBox = False
            End If

        End Sub
#Region " InitListView "
        ''' <summary>
        ''' The column collection must exist before ResetListColumns adds its columns to the list
        ''' view.
        ''' </summary>
        Private Sub InitListView()
            CreateListColumns()

            DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CFormUtility.SetListViewStyle(lstAuthTemplate, Nothing, Nothing, False)

            ResetListColumns()
        End Sub
#End Region
#Region " CreateListColumns "
        Private Sub CreateListColumns()
            myListColumnCollection = New _
             DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumnCollection

            With myListColumnCollection
                .Add(New bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn( _
                 SUBITEM_NUMBER, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn( _
                 SUBITEM_NAME, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_TemplateName", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn( _
                 SUBITEM_PRINT_ENABLED, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_FunctionSetting2", "", ""), 170, HorizontalAlignment.Left, True))
                .Add(New bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn( _
                SUBITEM_LIMIT_MANAGE, DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource.GetResource("ListColumn_LimitOn", "", ""), 170, HorizontalAlignment.Left, True))
            End With

        End Sub
#End Region
#Region " ResetListColumns "
        ''' <summary>
        ''' Clear removes both the rows and the columns of the ListView, so the header is rebuilt
        ''' from myListColumnCollection in the order the columns were added.
        ''' </summary>
        Private Sub ResetListColumns()
            With lstAuthTemplate

                .Clear()
                Dim myListColumn As DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView.CListColumn
                For Each myListColumn In myListColumnCollection
                    myListColumn.AddColumn(.Columns)
                Next

            End With
        End Sub
#End Region

        ''' <summary>
        ''' Fills one row per version 5.0 template, nothing when the template object or its V50 list
        ''' is Nothing, then updates the OK button.
        ''' </summary>
        Private Sub DispList()
            Dim intNo As Integer
            Dim strNo As String
            Dim defaultTemplateId As Integer = -1
            Dim NewItem As ListViewItem

            Dim template50 As CTrackSettingTemplateV50

            Dim trackSetting As CTrackSetting = Nothing

            Dim isMono As Boolean
            ' Passed to the conversion so each template's track setting is read for a mono or
            ' colour machine.
            isMono = myDeviceInfo.IsMonoMachine

            intNo = 0

            With lstAuthTemplate
                .BeginUpdate()
                .Items.Clear()
                ' With no sorter, rows stay in list order, so the shown number, the Tag and the
                ' list index stay in step.
                .ListViewItemSorter = Nothing

                ' list version 5.0
                If myParameterInfo.FDeviceView.GetTemplate Is Nothing = False Then

                    ' A missing V50 list leaves the list empty, and OK then stays disabled.
                    If myParameterInfo.FDeviceView.GetTemplate.TrackTemplateListV50 Is Nothing Then

                    Else
                        For Each template50 In myParameterInfo.FDeviceView.GetTemplate.TrackTemplateListV50

                            'テンプレート表示
                            strNo = (intNo + 1).ToString
                            ' Numbers start at 1 and the default gets a star; for example, a
                            ' default first template shows "1*" and sets defaultTemplateId to 0.
                            ' If several are default, the last one wins.
                            If template50.IsDefault Then
                                strNo &= "*"
                                defaultTemplateId = intNo
                            End If
                            NewItem = .Items.Add(strNo)

                            ' trackSetting starts as Nothing, and this conversion is relied on to
                            ' fill it before the print-enabled and limit columns read it.
                            DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV613.UserAuth.CTrack.ConvertTrackSetting(template50.Template.TrackSetting, trackSetting, isMono)

                            NewItem.SubItems.Add(template50.TemplateName)
                            NewItem.SubItems.Add(myParameterInfo.GetTrackPrintEnabled(trackSetting))
                            NewItem.SubItems.Add(myParameterInfo.GetLimitManage(trackSetting.TotalPrint, trackSetting.ColorPrint, trackSetting.BwPrint))
                            ' The zero-based position is stored as a string and converted back to
                            ' an index in btnOK_Click.
                            NewItem.Tag = intNo.ToString

                            intNo = intNo + 1
                        Next
                    End If
                End If

                .EndUpdate()

                ' Selecting after EndUpdate raises SelectedIndexChanged; SetEnabledButtons below
                ' sets OK again either way.
                If defaultTemplateId <> -1 Then
                    .Items(defaultTemplateId).Selected = True
                    myDefaultTemplate = defaultTemplateId
                End If

            End With

            ' ボタンの有効状態を設定
            SetEnabledButtons()

        End Sub

#Region " SetEnabledButtons() "
        ''' <summary>
        ''' Keeps OK disabled while no row is selected, which btnOK_Click depends on to read
        ''' SelectedItems(0).
        ''' </summary>
        Private Sub SetEnabledButtons()
            '-----------------------------------------------------------------
            '　機能：ボタンの有効状態を設定
            '　引数：なし
            '　戻値：なし
            '-----------------------------------------------------------------

            ' リストが選択されていない場合はボタンを無効化
            If (lstAuthTemplate.SelectedItems.Count = 0) Then
                btnOK.Enabled = False
            Else
                btnOK.Enabled = True
            End If

        End Sub
#End Region

        Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.SelectedIndexChanged
            ' ボタンの有効状態を設定
            SetEnabledButtons()
        End Sub

        ''' <summary>
        ''' A double-click goes through OK's PerformClick, so it follows the same path as the
        ''' button.
        ''' </summary>
        Private Sub lstAuthTemplate_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.DoubleClick
            ' OKボタンクリック処理
            btnOK.PerformClick()

        End Sub

#End Region

        ''' <summary>
        ''' Checking use-default selects the default row and locks the list so the choice stays
        ''' fixed; unchecking unlocks the list.
        ''' </summary>
        Private Sub rdoUseDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUseDefault.CheckedChanged
            If rdoUseDefault.Checked Then
                ' select default item
                setDefaultTemplate()
                SetTemplateListEnable(False)
            Else
                SetTemplateListEnable(True)
            End If
        End Sub

        Private Sub setDefaultTemplate()
            ' When DispList found no default, the current selection is left as it is.
            If myDefaultTemplate <> -1 Then
                With lstAuthTemplate

                    If .Items.Count >= myDefaultTemplate Then
                        If .Items(myDefaultTemplate).Selected = False Then
                            .Items(myDefaultTemplate).Selected = True
                        End If

                    End If
                End With
            End If
        End Sub

        Private Sub SetTemplateListEnable(bEnable As Boolean)
            lstAuthTemplate.Enabled = bEnable
        End Sub

        Private Sub rdoUseTemplate_CheckedChanged(sender As Object, e As EventArgs) Handles rdoUseTemplate.CheckedChanged
        End Sub

        Private Sub lblExplain_Click(sender As Object, e As EventArgs) Handles lblExplain.Click

        End Sub
    End Class
End Namespace
