' A three-step import wizard form that shows one panel user control at a time inside pnlClient_No
' and moves between them with Back and Next. On load it builds the panel list and one title per
' step, then showPanel swaps the current panel in and calls its LoadData. Through IWizardMain it
' gives the panels its buttons, file reader, data length and the registered user and card lists.
' The registered lists are split out of a two-column array whenever RegisteredUserList is set.
' IWizardPanelCollection is a typed list that holds the panels in step order.
Imports System.Collections.Specialized

Imports DRADEVIO.bt.psa.v3.Library.ICCardImportLib.Utility

'==========================================================================
'
'　クラス名：FWizardMain
'
'==========================================================================
Namespace GUI
Public Class FWizardMain
    Inherits System.Windows.Forms.Form
    Implements IWizardMain

    ''' <summary>
    ''' Panels in step order; the position of a panel in this list is the value m_CurrentPage takes
    ''' while it is shown.
    ''' </summary>
    Private m_PanelList As IWizardPanelCollection
    ''' <summary>
    ''' One title per step, read at the same index as m_PanelList.
    ''' </summary>
    Private m_TitleList As StringCollection
    ''' <summary>
    ''' Zero-based index of the shown step, kept within 0 to panel count minus 1 by the Back and
    ''' Next guards.
    ''' </summary>
    Private m_CurrentPage As Integer = 0
    Private m_FileRead As CFileRead
    ''' <summary>
    ''' One row per registered user: column 0 holds the name and column 1 the card data, which may
    ''' be empty.
    ''' </summary>
    Private m_RegisteredUserList As String(,)
    Private m_RegisteredUserNameList As StringCollection
    Private m_RegisteredCardDataList As StringCollection
    Private m_DataLength As Integer


#Region "初期処理＆更新処理"
    Private Sub FWizardMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'このフォームの共通設定
        CFormUtility.SetCommonFormStyle(Me, Me.ToolTip1)

        '全てのコントロールに対してコロン付与処理
        CFormUtility.AddColonMark(Me.Controls, Nothing)

        ' 基本情報の入力
        initPanelList()

        ' 現在選択されているパネルの表示
        showPanel()

        ' The read button is placed exactly over Next and hidden, so whichever of the two is made
        ' visible appears in the same spot.
        btnRead_Acs.Location = btnNext_Acs.Location
        btnRead_Acs.Visible = False


        'ヘルプは定数クラスのフォルダを参照する
        HelpProvider1.HelpNamespace = CConst.HELP_FOLDER
    End Sub

    '------------------------------------------------------------
    ' 機能　：パネルリストの初期化
    '------------------------------------------------------------
    Private Sub initPanelList()
        ' The panels are created only once here, and the same instances are shown again each time
        ' their step comes up.
        m_PanelList = New IWizardPanelCollection()
        m_TitleList = New StringCollection
        'STEP 1.解析設定 を追加
        m_PanelList.Add(New ParseSettingPanel())
        'STEP 2.列設定 を追加
        m_PanelList.Add(New ColumnSettingPanel())
        'STEP 3.レコード選択 を追加
        m_PanelList.Add(New SelectRecordPanel())

        Dim Panel As IWizardPanel

        '全パネルの非表示
        For Each Panel In m_PanelList
            ' Panels are stored as IWizardPanel, so every added panel must also be a Control or
            ' this cast throws.
            DirectCast(Panel, System.Windows.Forms.Control).Visible = False
        Next

        '全パネルのタイトルの作成 - Create all title of panels
        Dim i As Integer
        ' The step count is fixed at 3 here; showPanel reads m_TitleList by m_CurrentPage, so this
        ' must match the panel count. For step 2 the resource format gets {0}=2 and {1}=3.
        For i = 1 To 3
            m_TitleList.Add(String.Format(CResourceUtility.GetResourceMessage("Message.WizardTitle"), i, 3))
        Next i

    End Sub

    '------------------------------------------------------------
    ' 機能　：選択されているパネルを表示
    ' 備考　：戻る・次へボタンを押した時に呼ばれる
    '------------------------------------------------------------
    Private Sub showPanel()
        Dim Panel As UserControl
        Dim i As Integer

        ' Each panel must be a UserControl for this cast to succeed.
        Panel = DirectCast(m_PanelList(m_CurrentPage), UserControl)

        '全てのコントロールを見えなくする（色がちらつくため）
        For i = 0 To Me.pnlClient_No.Controls.Count - 1
            pnlClient_No.Controls(i).Visible = False
        Next

        ' 最後に現在のパネルを追加するために全てのコントロールを削除
        If pnlClient_No.Controls.Count > 0 Then
            ' Clear only detaches the old panel without disposing it, so it stays in m_PanelList
            ' and can be shown again.
            pnlClient_No.Controls.Clear()
        End If

        pnlClient_No.Controls.Add(Panel)

        Panel.Visible = True
        '各画面の共通設定
        CFormUtility.SetChildPanelControlResource(Panel, Me.GetType().FullName + "." + Panel.Name, Me.ToolTip1)
        Me.Text = m_TitleList(m_CurrentPage)

        ' パネルのデータを読み込む
        DirectCast(Panel, IWizardPanel).LoadData()

    End Sub

    '------------------------------------------------------------
    ' 機能　：次へボタンを押した時の処理
    '------------------------------------------------------------
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

        ' With 3 panels the last index is 2, so Next on step 2 does nothing.
        If m_CurrentPage + 1 < m_PanelList.Count Then
            m_CurrentPage += 1
            showPanel()
        End If

    End Sub

    '------------------------------------------------------------
    ' 機能　：戻るボタンを押した時の処理
    '------------------------------------------------------------
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click

        ' On the first step Back does nothing, so the index never drops below 0.
        If m_CurrentPage > 0 Then
            m_CurrentPage -= 1
            showPanel()
        End If
    End Sub

#End Region

#Region "プロパティ"

    'ファイル情報照会プロパティ
    Public Property FileRead() As CFileRead Implements IWizardMain.FileRead
        Get
            Return m_FileRead
        End Get
        Set(ByVal Value As CFileRead)
            m_FileRead = Value
        End Set
    End Property

    '戻るボタンプロパティ
    'UserControlでボタンにアクセスするため
    Public ReadOnly Property WizrardBackButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardBackButton
        Get
            Return Me.btnBack_Acs
        End Get
    End Property

    'キャンセルボタンプロパティ
    Public ReadOnly Property WizrardCancelButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardCancelButton
        Get
            Return Me.btnCancel
        End Get
    End Property

    '次へボタンプロパティ
    Public ReadOnly Property WizrardNextButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardNextButton
        Get
            Return Me.btnNext_Acs
        End Get
    End Property

    '読込みボタンプロパティ
    Public ReadOnly Property WizrardReadButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardReadButton
        Get
            Return Me.btnRead_Acs
        End Get
    End Property

    '読込みボタンクリックイベント
    Private Sub btnRead_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead_Acs.Click
        ' Setting OK before Close makes ShowDialog return OK to the caller.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    'キャンセルボタンクリックイベント
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim sMessage As String
        sMessage = CResourceUtility.GetResourceMessage("Message.CancelWizard")
        ' Answering No sets None, which keeps a modally shown form open; answering Yes sets
        ' Cancel, which closes it.
        If MessageBox.Show(sMessage, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Me.DialogResult = DialogResult.None
            Return
        End If
        Me.DialogResult = DialogResult.Cancel
    End Sub

    '読込み済みリストのプロパティ
    Public Property RegisteredUserList() As String(,)
        Get
            Return m_RegisteredUserList
        End Get
        Set(ByVal Value As String(,))
            ' Value must be a non-Nothing two-dimensional array with at least two columns. Both
            ' derived lists are rebuilt from scratch: rows ("A","123") and ("B","") give names A
            ' and B but card data 123 only.
            m_RegisteredUserList = Value

            m_RegisteredUserNameList = New StringCollection
            m_RegisteredCardDataList = New StringCollection
            Dim lngIdx As Integer
            For lngIdx = 0 To m_RegisteredUserList.GetUpperBound(0)
                m_RegisteredUserNameList.Add(m_RegisteredUserList(lngIdx, 0))
                If m_RegisteredUserList(lngIdx, 1).Length > 0 Then
                    m_RegisteredCardDataList.Add(m_RegisteredUserList(lngIdx, 1))
                End If
            Next
        End Set
    End Property


    '読込済みカード情報
    Public ReadOnly Property RegisteredCardDataList() As StringCollection Implements IWizardMain.RegisteredCardDataList
        Get
            ' Stays Nothing until RegisteredUserList has been set.
            Return m_RegisteredCardDataList
        End Get
    End Property

    '読込済みユーザー名
    Public ReadOnly Property RegisteredUserNameList() As StringCollection Implements IWizardMain.RegisteredUserNameList
        Get
            Return m_RegisteredUserNameList
        End Get
    End Property

    'カードデータに使用可能なデータ長
    Public Property DataLength() As Integer Implements IWizardMain.DataLength
        Get
            Return m_DataLength
        End Get
        Set(ByVal Value As Integer)
            m_DataLength = Value
        End Set
    End Property
#End Region

End Class
''' <summary>
''' A typed wrapper over CollectionBase's inner list, so only IWizardPanel values go in through
''' these members.
''' </summary>
Public Class IWizardPanelCollection
    Inherits Collections.CollectionBase

    ''' <summary>
    ''' Items come back cast to IWizardPanel; an index outside 0 to Count minus 1 throws.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As IWizardPanel
        Get
            Return CType(List.Item(index), IWizardPanel)
        End Get
        Set(ByVal Value As IWizardPanel)
            List.Item(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As IWizardPanel) As Integer
        Return List.Add(value)
    End Function
    Public Function IndexOf(ByVal value As IWizardPanel) As Integer
        Return List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As IWizardPanel)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As IWizardPanel)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As IWizardPanel) As Boolean
        Return List.Contains(value)
    End Function
End Class
End Namespace
