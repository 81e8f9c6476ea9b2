' A modal dialog lists the weekly timer templates from the device view's template set and returns
' a deep copy of the one the user picks. The constructor stores the parameters and builds the two
' list columns. The Load event fills the list and preselects the default template, and the
' selection decides whether OK is enabled. OK reads the selected item's Tag as an index back into
' the same template list, so that list must not change between display and confirmation. After
' DialogResult OK the caller reads SelectedTemplate; in every other case it stays Nothing.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CFormUtility
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CMessageBox
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.CResource
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace GUI.MdiChild.AdminSetting.PowerManage.Template
Public Class FWeeklyTimerList
    Inherits System.Windows.Forms.Form

#Region "Constant"
    ''' <summary>
    ''' Column keys passed to CListColumn. The number column shows the 1-based position, with a "*"
    ''' suffix on the default template.
    ''' </summary>
    Private Const SUBITEM_NUMBER As Integer = 0                      '項番
    Private Const SUBITEM_NAME As Integer = 1                        'テンプレート名
#End Region

#Region "Variable"
    Private myParameterInfo As CParameterInfo
    Private myDeviceInfo As CDevice
    Private myMessageBox As Library.CMessageBox

    Private myListColumnCollection As CListColumnCollection
    ''' <summary>
    ''' Holds a copy made on OK, so the caller can edit it without touching the template list stored
    ''' in the device view.
    ''' </summary>
    Private myTemplate As CWeeklyTimerTemplate
#End Region

#Region "Constructor"
    Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit(_ParameterInfo, _DeviceInfo)
    End Sub
#End Region

#Region "Property"
    ''' <summary>
    ''' Returns Nothing unless OK was pressed, because only btnOK_Click assigns the field.
    ''' </summary>
    Public ReadOnly Property SelectedTemplate() As CWeeklyTimerTemplate
        Get
            Return myTemplate
        End Get
    End Property
#End Region

#Region "Initialize"
    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As CDevice)
        myParameterInfo = _ParameterInfo
        myDeviceInfo = _DeviceInfo
        myMessageBox = New CMessageBox(myParameterInfo.MessageBoxTitle)

        ' Reset so that closing through Cancel or Alt+F4 leaves SelectedTemplate empty.
        myTemplate = Nothing

        'FormStyle,Close,Reset
        SetFormStyle(Me, FormSizeType.Size_600_440, btnOK, btnCancel, Nothing, ttlSelect, hlpSelect, myParameterInfo.HelpFolderPath, True, False, True)

        '一覧のカラムの初期化
        InitListView()
    End Sub

    Private Sub InitListView()
        'カラムの作成
        CreateListColumns()

        'ListViewスタイル
        SetListViewStyle(lstTemplate, Nothing, Nothing, False)
        'ResetList
        ResetListColumns()
    End Sub

    Private Sub CreateListColumns()
        myListColumnCollection = New CListColumnCollection()

        With myListColumnCollection
            '番号
            .Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            'テンプレート名
            .Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_TemplateName", "", ""), -2, HorizontalAlignment.Left, True))
        End With
    End Sub

    Private Sub ResetListColumns()
        With lstTemplate
            ' ListView.Clear removes columns as well as items, so the columns are re-added from
            ' the collection.
            .Clear()
            For Each _col As CListColumn In myListColumnCollection
                Call _col.AddColumn(.Columns)
            Next
        End With
    End Sub
#End Region

#Region "Control Event"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim _selectIndex As Integer

        ' Tag holds the 0-based position as a string, and CInt turns it back into the list index.
        ' This needs a selected item, which is guaranteed because OK is only enabled when one
        ' exists.
        _selectIndex = CInt(lstTemplate.SelectedItems(0).Tag)

        'deep copy
        myTemplate = myParameterInfo.FDeviceView.GetTemplate.WeeklyTimerTemplateList(_selectIndex).Copy()

        ' Setting DialogResult on a modal form closes it and hands the result to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub FList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Disp
        DispList()
    End Sub
#End Region

#Region "List"
    Private Sub DispList()
        ' Stays -1 when no template is flagged as default, and then nothing is preselected.
        Dim _defaultTemplateIndex As Integer = -1

        Dim _number As Integer = 0                      '項番用
        Dim _num As String                              '項番表示用

        With lstTemplate
            .BeginUpdate()
            .Items.Clear()
            ' No sorter is set, so item positions match list order; the preselection below indexes
            ' Items by that order.
            .ListViewItemSorter = Nothing

            ' When the list is Nothing, the view stays empty and OK stays disabled.
            If (myParameterInfo.FDeviceView.GetTemplate.WeeklyTimerTemplateList Is Nothing) = False Then
                For Each _template As CWeeklyTimerTemplate In myParameterInfo.FDeviceView.GetTemplate.WeeklyTimerTemplateList
                    '----------------------------------------------
                    '項番
                    '----------------------------------------------
                    _num = (_number + 1).ToString

                    '----------------------------------------------
                    '既定値
                    '----------------------------------------------
                    If _template.IsDefault Then
                        ' Example: if the third template is the default, the list shows "3*" and
                        ' its Tag is "2".
                        _num += "*"
                        ' If several templates are flagged as default, the last one overwrites
                        ' this, so only that one is preselected.
                        _defaultTemplateIndex = _number
                    End If

                    Dim _item As ListViewItem = .Items.Add(_num)

                    '----------------------------------------------
                    'テンプレート名
                    '----------------------------------------------
                    _item.SubItems.Add(_template.TemplateName)
                    '----------------------------------------------
                    'Tag設定
                    '----------------------------------------------
                    _item.Tag = _number.ToString()

                    _number += 1
                Next
            End If

            .EndUpdate()

            If _defaultTemplateIndex <> -1 Then
                ' The selection is made after EndUpdate. It raises SelectedIndexChanged, which
                ' also updates the buttons.
                .Items(_defaultTemplateIndex).Selected = True
            End If
        End With

        '-----------------------------------------------------------------------
        ' Button活性
        '-----------------------------------------------------------------------
        SetEnabledButtons()
    End Sub

    Private Sub SetEnabledButtons()
        ' Called explicitly from DispList so the state is also right when nothing was preselected
        ' and no selection event fired.
        If lstTemplate.SelectedItems.Count = 0 Then
            btnOK.Enabled = False
        Else
            btnOK.Enabled = True
        End If
    End Sub

    Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTemplate.SelectedIndexChanged
        SetEnabledButtons()
    End Sub

    Private Sub lstAuthTemplate_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTemplate.DoubleClick
        '選択変更イベントで選択の活性制御をしているのでOKボタン押下可能であれば選択されている前提。
        btnOK.PerformClick()
    End Sub
#End Region

#Region "Key"
    Private Sub FList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.Alt = True AndAlso e.KeyCode = Keys.F4 Then
            ' Alt+F4 is sent through the Cancel button so the dialog ends with DialogResult Cancel
            ' and no template.
            btnCancel.PerformClick()
        End If
    End Sub

#End Region

#Region "Help"
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' Opens the help topic associated with hlpSelect, which SetFormStyle received together
        ' with the help folder path.
        CFormUtility.DoShowHelp(Me, hlpSelect)
    End Sub
#End Region

End Class
End Namespace
