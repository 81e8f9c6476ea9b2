' Shows a modal WinForms list of the authentication setting templates held by the device view and
' lets the user pick one. The constructor stores the parameter and device info and builds the form
' style and column layout. On Load, DispList fills the rows, keeping only templates that IsView
' accepts for the mode chosen at construction: VLAN detail or not. Each row's Tag holds the
' template's position in the full template list, not its row number, so btnOK_Click can fetch the
' matching template, copy it into myTemplate and close with OK. Callers read the result through
' SelectedTemplate after the dialog returns.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports V2UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports IT5Ph42 = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin

Namespace GUI.Setting.Authentication.Auth.Template
Public Class FList
    Inherits System.Windows.Forms.Form

#Region "#1 フィールド <Fields>"

#Region "定数"
    ''' <summary>
    ''' Column ids double as subitem positions, so their order must match both the Add calls in
    ''' CreateListColumns and the SubItems.Add calls in DispList.
    ''' </summary>
    Private Const SUBITEM_NUMBER As Integer = 0
    Private Const SUBITEM_NAME As Integer = 1
    Private Const SUBITEM_AUTH_MODE As Integer = 2
#End Region

#Region "部品の格納フィールド"
    ''' <summary>
    ''' パラメーター情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myParameterInfo As CParameterInfo
    ''' <summary>
    ''' 編集対象複合機の環境情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceInfo As DataObjectV613.CDevice
    ''' <summary>
    ''' MessageBox共通クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private myMessageBox As IT5Ph42.Library.CMessageBox
    ''' <summary>
    ''' リストコラムコレクション
    ''' </summary>
    ''' <remarks></remarks>
    Private myListColumnCollection As IT5Ph42.MainControl.CListView.CListColumnCollection
    ''' <summary>
    ''' 選択項目
    ''' </summary>
    ''' <remarks></remarks>
    Private myTemplate As CAuthSettingTemplate
    ''' <summary>
    ''' VLAN詳細設定画面かどうか
    ''' </summary>
    ''' <remarks></remarks>
    Private myVLANDetail As Boolean = False
#End Region

#End Region

#Region "#2 初期化処理 <Initialize>"

#Region "初期化"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV613.CDevice, Optional _IsVLANDetail As Boolean = False)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Set before Load runs, because DispList passes this flag to IsView to choose the
        ' filtering rules.
        myVLANDetail = _IsVLANDetail

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub

    ''' <summary>
    ''' フィールドの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As DataObjectV613.CDevice)

        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo

        myMessageBox = New IT5Ph42.Library.CMessageBox(myParameterInfo.MessageBoxTitle)

        ' Stays Nothing unless OK is clicked, so SelectedTemplate returns Nothing after Cancel or
        ' Alt+F4.
        myTemplate = Nothing

        ' フォームサイズの設定
        IT5Ph42.Library.CFormUtility.SetFormStyle(Me, IT5Ph42.Library.CFormUtility.FormSizeType.Size_600_440, Me.btnOK, Me.btnCancel, Nothing, Me.ttlSelectAuthMode, Me.hlpSelectAuthMode, myParameterInfo.HelpFolderPath, True, False, True)

        ' 一覧表示の初期化
        InitListView()
    End Sub

#Region "一覧表示の初期化"
    ''' <summary>
    ''' 一覧表示の初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        ' リストコラムコレクション作成
        CreateListColumns()

        ' リスト準備
        IT5Ph42.Library.CFormUtility.SetListViewStyle(lstAuthTemplate, Nothing, Nothing, False)

        ' 表示項目設定
        ResetListColumns()
    End Sub
    ''' <summary>
    ''' リストコラムコレクション作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateListColumns()
        myListColumnCollection = New IT5Ph42.MainControl.CListView.CListColumnCollection	'生成
        With myListColumnCollection
            .Add(New IT5Ph42.MainControl.CListView.CListColumn(SUBITEM_NUMBER, IT5Ph42.Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New IT5Ph42.MainControl.CListView.CListColumn(SUBITEM_NAME, IT5Ph42.Library.CResource.GetResource("ListColumn_TemplateName", "", ""), -2, HorizontalAlignment.Left, True))
            .Add(New IT5Ph42.MainControl.CListView.CListColumn(SUBITEM_AUTH_MODE, IT5Ph42.Library.CResource.GetResource("ListColumn_AuthModeSetting", "", ""), 170, HorizontalAlignment.Left, True))

        End With
    End Sub
    ''' <summary>
    ''' リストビューのカラムヘッダー作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetListColumns()
        With lstAuthTemplate
            ' Clear drops both items and columns, so rebuilding the headers from the collection
            ' never leaves duplicate columns.
            .Clear()
            For Each _column As IT5Ph42.MainControl.CListView.CListColumn In myListColumnCollection
                _column.AddColumn(.Columns)	'登録
            Next
        End With
    End Sub
#End Region

#End Region

#End Region

#Region "#3 反映キャンセル処理 <End>"

    ''' <summary>
    ''' OKボタンクリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The Tag was stored as a string index into AuthSettingTemplateList and is converted back
        ' implicitly here. A selection must exist, which SetEnabledButtons ensures by disabling OK
        ' when nothing is selected.
        Dim _index As Integer = lstAuthTemplate.SelectedItems(0).Tag
        ' The result of Copy is kept rather than the list entry itself, looked up by full-list
        ' position so hidden templates do not shift the index.
        Me.myTemplate = Me.myParameterInfo.FDeviceView.GetTemplate.AuthSettingTemplateList.Item(_index).Copy

        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Cancelボタンクリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

#End Region

#Region "#4 フォームイベント処理 <Form>"

    ''' <summary>
    ''' フォームロード時
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' リスト表示
        DispList()
    End Sub

#Region "リスト表示"
    ''' <summary>
    ''' リスト表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispList()
        ' Stays -1 when no shown template is marked default, including when the default one is
        ' filtered out by IsView, and then nothing is preselected.
        Dim _DefaultIndex As Integer = -1

        Dim _Template As CAuthSetting = Nothing
        ' _Index counts every template in the list, while _ViewIndex counts only shown rows.
        ' Example: for A (hidden), B (default) and C, B shows as "1*" with Tag "1" and C shows as
        ' "2" with Tag "2".
        Dim _Index As Integer = 0
        Dim _ViewIndex As Integer = 0
        With lstAuthTemplate
            .BeginUpdate()
            .Items.Clear()
            ' Removing the sorter keeps rows in list order, so _DefaultIndex still points at the
            ' row it was recorded for.
            .ListViewItemSorter = Nothing
            ' With no template list the view stays empty, and SetEnabledButtons leaves OK
            ' disabled.
            If Not myParameterInfo.FDeviceView.GetTemplate.AuthSettingTemplateList Is Nothing Then
                For Each objTemplate As CAuthSettingTemplate In Me.myParameterInfo.FDeviceView.GetTemplate.AuthSettingTemplateList
                    If IsView(objTemplate, myVLANDetail) Then
                        Dim _number As String = (_ViewIndex + 1).ToString

                        If objTemplate.IsDefault = True Then
                            _number += "*"
                            _DefaultIndex = _ViewIndex
                        End If

                        Dim _item As ListViewItem = .Items.Add(_number)

                        'CAuthSettingへの変換
                        DataConvertV613.UnityToUnity.V20toV613.UserAuth.CAuthSetting.ConvertItem(objTemplate.Template, _Template, Me.myDeviceInfo.IsMonoMachine)

                        _item.SubItems.Add(objTemplate.TemplateName)		' テンプレート名
                        ' _Template, after ConvertItem has run with the device's mono flag, is
                        ' what supplies the displayed auth mode text.
                        _item.SubItems.Add(myParameterInfo.GetAuthModeDisplayExpression(_Template))		' 認証モード
                        ' Stores the full-list position, not the row number, so btnOK_Click can
                        ' index the unfiltered list directly.
                        _item.Tag = _Index.ToString
                        _ViewIndex += 1
                    End If
                    _Index += 1
                Next
            End If
            .EndUpdate()

            ' Runs after EndUpdate so the default row is selected once the view is fully
            ' populated.
            If _DefaultIndex <> -1 Then
                .Items.Item(_DefaultIndex).Selected = True
            End If
        End With

        ' Called explicitly because with no default row no selection event fires, and OK must
        ' still start disabled.
        SetEnabledButtons()
    End Sub

    ''' <summary>
    ''' Decides whether a template is listed. In both modes, templates whose SimpleAuthenticateMode
    ''' is ErrorMode are hidden. Other templates are shown unless one of the auth-type rules below
    ''' rejects them.
    ''' </summary>
    Private Function IsView(ByVal objAuthSettingTemplate As CAuthSettingTemplate, Optional ByVal _IsVLANDetail As Boolean = False) As Boolean
        If _IsVLANDetail = True Then
            With objAuthSettingTemplate.Template
                'Developer Tool
                If .SimpleAuthenticateMode = V2UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode Then
                    Return False
                End If
                'Svc-mode
                If .SimpleAuthenticateMode = V2UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode Then
                    Return False
                End If
                'SES
                If .SimpleAuthenticateMode = V2UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode Then
                    Return False
                End If
                'Solution
                If .SimpleAuthenticateMode = V2UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode Then
                    Return False
                End If
                ' In VLAN detail mode the main device data is checked, not the VLAN data. For the
                ' types Device, DeviceAndServer or DeviceAndExtServer, simple mode 1 is hidden.
                ' Equals makes these exact, case-sensitive matches.
                If myDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("Device") _
                                        Or myDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndServer") _
                                        Or myDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    If .SimpleAuthenticateMode = 1 Then
                        Return False
                    End If
                End If

            End With
        Else
            With objAuthSettingTemplate.Template
                'Developer Tool
                If .SimpleAuthenticateMode = V2UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode Then
                    Return False
                End If

                ' Outside VLAN detail mode, the VLAN auth type is consulted only when VLAN is
                ' enabled. For Device or DeviceAndServer, simple modes 1 and 2 are both hidden, so
                ' DeviceAndExtServer hides neither.
                If myDeviceInfo.IsVLANEnable = True Then
                    If (myDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType.Equals("Device") _
                    Or myDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndServer")) Then
                        If .SimpleAuthenticateMode = 1 Then
                            Return False
                        End If
                        If .SimpleAuthenticateMode = 2 Then
                            Return False
                        End If
                    End If
                End If
            End With
        End If

        ' Any template not rejected above is shown.
        Return True
    End Function

    ''' <summary>
    ''' OK is enabled only while at least one row is selected, which btnOK_Click relies on when
    ''' reading SelectedItems(0).
    ''' </summary>
    Private Sub SetEnabledButtons()
        If lstAuthTemplate.SelectedItems.Count = 0 Then
            Me.btnOK.Enabled = False
        Else
            Me.btnOK.Enabled = True
        End If
    End Sub

    Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.SelectedIndexChanged
        ' Keeps OK in step with every selection change, including the preselection made in
        ' DispList.
        SetEnabledButtons()
    End Sub

    ''' <summary>
    ''' ListView DoubleClickイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstAuthTemplate_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.DoubleClick
        ' OKボタンのイベントハンドラを直接呼び出し
        Me.btnOK.PerformClick()
    End Sub

    ''' <summary>
    ''' フォームキー押下
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 is routed through the Cancel button, so the dialog closes with
        ' DialogResult.Cancel and myTemplate left as Nothing.
        If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
            ' ALT+F4
            Me.btnCancel.PerformClick()
        End If
    End Sub

#End Region

#End Region

#Region "#5 Helpボタン <Help>"

    ''' <summary>
    ''' Helpボタンクリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Helpファイル表示
        IT5Ph42.Library.CFormUtility.DoShowHelp(Me, hlpSelectAuthMode)
    End Sub

#End Region

#Region "#6 プロパティ <Propertyes>"

    Public ReadOnly Property SelectedTemplate() As CAuthSettingTemplate
        Get
            ' Holds a value only after OK, when it is the copy taken in btnOK_Click.
            Return Me.myTemplate
        End Get
    End Property

#End Region

End Class
End Namespace
