' Runs a three-step import wizard in a single form. On load it builds three panels and their step
' titles. It then shows the panel at the current step index inside the client panel, and swaps it
' on Next and Back. Each panel shown gets its resources, a help keyword and a LoadData call.
' Panels reach shared state through the IWizardMain properties: the file reader, data length, card
' type, the Next, Back, Cancel and Read buttons, and the registered user and card lists. CardType
' must be set before the form loads, because initPanelList reads it only once to pick the titles.
Imports DRADEVIO.bt.psa.v4.Library.H10301Import.Utility
Imports DRADEVIO.bt.psa.v4.Library.H10301Import.Utility.CConst
Namespace GUI
''' <summary>
''' ウィザード画面クラスです。
''' </summary>
''' <remarks>
''' [機能概要]
'''   ICカード情報インポートウィザード
''' </remarks>
Public Class FWizardMain
    Implements IWizardMain

#Region "定数"
    ''' <summary>
    ''' Base help page; showPanel appends a per-step anchor to this path to build the help keyword.
    ''' </summary>
    Const HELP_PATH As String = "/data/ABU2_HIDfileImport.html"
#End Region

#Region "プライベート変数"
    ''' <summary>
    ''' パネル集合
    ''' </summary>
    Private m_PanelList As IWizardPanelCollection

    ''' <summary>
    ''' タイトル集合
    ''' </summary>
    Private m_TitleList As System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' 現在のステップ (0からのインデックス)
    ''' </summary>
    Private m_CurrentPage As Integer = 0

    Private m_FileRead As CFileRead

    ''' <summary>
    ''' Rows of registered data; the RegisteredUserList setter takes column 0 of each row as a user
    ''' name and column 1 as card data.
    ''' </summary>
    Private m_RegisteredUserList(,) As String

    Private m_RegisteredUserNameList As System.Collections.Specialized.StringCollection

    Private m_RegisteredCardDataList As System.Collections.Specialized.StringCollection

    Private m_DataLength As Integer
#End Region

#Region "publicメンバー"
    ''' <summary>
    ''' Defaults to H10301 and is read or written through CardType; initPanelList uses it to choose
    ''' the title resource.
    ''' </summary>
    Public myCardType As HIDCardTypes = HIDCardTypes.ECardType_H10301

#End Region

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#Region "コントロールイベント"
    ''' <summary>
    ''' ロード時
    ''' </summary>
    Private Sub FWizardMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''コントロール項目並びにTooltip設定を行う。
        CFormUtility.SetCommonFormStyle(Me, ToolTip1)
        CFormUtility.AddColonMark(Controls, Nothing)

        ' 初期化処理
        Me.initPanelList()

        'ページを表示
        Me.showPanel()

        ' The Read button takes the Next button's place and starts hidden; it is handed out
        ' through WizrardReadButton.
        btnRead_Acs.Location = btnNext_Acs.Location
        btnRead_Acs.Visible = False

        ' Help topics resolve within HELP_FOLDER, while showPanel sets the keyword for each step.
        Me.HelpProvider1.HelpNamespace = HELP_FOLDER
    End Sub

    ''' <summary>
    ''' ウィザードから使用するパネルの初期化をおこなう
    ''' </summary>
    Private Sub initPanelList()
        Me.m_PanelList = New IWizardPanelCollection
        Me.m_TitleList = New System.Collections.Specialized.StringCollection

        ' The insertion order is the step order: index 0 for parse settings, 1 for column settings
        ' and 2 for record selection. m_CurrentPage, the titles and the help anchors in showPanel
        ' all index by this order.
        Me.m_PanelList.Add(New ParseSettingPanel)
        Me.m_PanelList.Add(New ColumnSettingPanel)
        Me.m_PanelList.Add(New SelectRecordPanel)

        ' パネルを追加終わった後、不要なパネルを非表示にする
        Dim panel As IWizardPanel
        For Each panel In Me.m_PanelList
            ' Every panel starts hidden, and showPanel makes only the current one visible.
            CType(panel, Control).Visible = False
        Next

        ' リソースからタイトル文字列を取得して設定
        Dim Wizardtitle As String = ""
        Select Case myCardType
            Case HIDCardTypes.ECardType_H10301
                Wizardtitle = CResourceUtility.GetResourceMessage("Message.WizardTitle")
            Case HIDCardTypes.ECardType_H10302
                Wizardtitle = CResourceUtility.GetResourceMessage("Message.WizardTitleH10302")
            Case HIDCardTypes.ECardType_H10304
                Wizardtitle = CResourceUtility.GetResourceMessage("Message.WizardTitleH10304")
            Case Else
                Wizardtitle = CResourceUtility.GetResourceMessage("Message.WizardTitle")
        End Select
        ' The fixed total of 3 must match the number of panels added above, because showPanel
        ' indexes m_TitleList by the same step.
        For i As Integer = 1 To 3
            Try
                ' The resource text is used as a format string, with {0} as the step and {1} as
                ' the total, so step 2 fills in 2 and 3. If String.Format throws, the bare step
                ' number becomes the title.
                Me.m_TitleList.Add(String.Format(Wizardtitle, i, 3))
            Catch ex As Exception
                Me.m_TitleList.Add(i.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' ページを表示します。
    ''' </summary>
    Private Sub showPanel()
        ' Item returns IWizardPanel, so assigning it to UserControl relies on each panel also
        ' being a UserControl.
        Dim panel As UserControl = m_PanelList.Item(m_CurrentPage)

        ' 非表示にする
        Dim i As Integer
        ' The previous panel is hidden and then detached. The instances stay in m_PanelList, so
        ' going back to a step reuses the same panel object.
        For i = 0 To Me.pnlClient_No.Controls.Count - 1
            Me.pnlClient_No.Controls.Item(i).Visible = False
        Next

        ' 古いパネルを削除。
        If pnlClient_No.Controls.Count > 0 Then
            pnlClient_No.Controls.Clear()
        End If

        '  新しいパネルを追加して表示する。
        Me.pnlClient_No.Controls.Add(panel)
        panel.Visible = True

        ' UserControlのコントロールにプロパティXMLから情報を再設定する。
        CFormUtility.SetChildPanelControlResource(panel, Me.GetType.FullName & "." & panel.Name, ToolTip1)

        Me.Text = Me.m_TitleList(Me.m_CurrentPage)

        Dim help_File As String = HELP_PATH
        ' Step 0 gives HELP_PATH#record1, step 1 gives #record2, and step 2 gives #edit.
        If m_CurrentPage < 2 Then
            '最初の2 枚はレコード選択の説明ページを表示
            help_File = help_File & "#record" & (m_CurrentPage + 1).ToString
        Else
            help_File = help_File & "#edit"
        End If

        Me.HelpProvider1.SetHelpKeyword(Me, help_File)

        ' パネルのLoadDataを呼び出し、パネルを再度読み込む
        CType(panel, IWizardPanel).LoadData()
    End Sub

    ''' <summary>
    ''' [次へ]ボタンを押します。
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        ' Moves forward only while another panel exists, so on the last step this handler does
        ' nothing.
        If m_CurrentPage + 1 < Me.m_PanelList.Count Then
            m_CurrentPage = m_CurrentPage + 1
            Me.showPanel()
        End If
    End Sub

    ''' <summary>
    ''' [戻る]ボタンを押します。
    ''' </summary>
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        ' Back stops at step 0.
        If m_CurrentPage > 0 Then
            m_CurrentPage = m_CurrentPage - 1
            Me.showPanel()
        End If
    End Sub

    Public Property FileRead() As CFileRead Implements IWizardMain.FileRead
        Get
            Return Me.m_FileRead
        End Get
        Set(ByVal Value As CFileRead)
            Me.m_FileRead = Value
        End Set
    End Property

    ''' <summary>
    ''' These properties hand out the form's own buttons, so any holder of IWizardMain can change
    ''' them directly.
    ''' </summary>
    Public ReadOnly Property WizrardBackButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardBackButton
        Get
            Return Me.btnBack_Acs
        End Get
    End Property

    Public ReadOnly Property WizrardCancelButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardCancelButton
        Get
            Return Me.btnCancel
        End Get
    End Property

    Public ReadOnly Property WizrardNextButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardNextButton
        Get
            Return Me.btnNext_Acs
        End Get
    End Property

    Public ReadOnly Property WizrardReadButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardReadButton
        Get
            Return Me.btnRead_Acs
        End Get
    End Property

    Private Sub btnRead_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRead_Acs.Click
        ' This is the only place in the form that ends with OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' [キャンセル]ボタンを押します。
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim message As String = CResourceUtility.GetResourceMessage("Message.CancelWizard")
        Dim result As DialogResult
        result = MessageBox.Show(message, _
            Application.ProductName, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Answering No sets None, which keeps a modal form open. Cancel closes it and reports
        ' Cancel.
        If result = Windows.Forms.DialogResult.No Then
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

#End Region

#Region "public変数"

    ''登録しているデータを受取る変数
    Public Property RegisteredUserList() As String(,)
        Get
            Return m_RegisteredUserList
        End Get
        Set(ByVal Value(,) As String)
            m_RegisteredUserList = Value
            ' Both derived lists are rebuilt on every set, so they always reflect the latest
            ' array.
            m_RegisteredUserNameList = New System.Collections.Specialized.StringCollection
            m_RegisteredCardDataList = New System.Collections.Specialized.StringCollection

            ' Every row adds a name, but card data is added only when it is non-empty. For
            ' example, rows (A, 123) and (B, empty) give the names A and B but only the card data
            ' 123, so the two lists' indexes need not line up.
            For i As Integer = 0 To m_RegisteredUserList.GetUpperBound(0)
                m_RegisteredUserNameList.Add(m_RegisteredUserList(i, 0))
                If m_RegisteredUserList(i, 1).Length > 0 Then
                    m_RegisteredCardDataList.Add(m_RegisteredUserList(i, 1))
                End If
            Next
        End Set
    End Property

    Public ReadOnly Property RegisteredCardDataList() As System.Collections.Specialized.StringCollection Implements IWizardMain.RegisteredCardDataList
        Get
            Return m_RegisteredCardDataList
        End Get
    End Property

    Public ReadOnly Property RegisteredUserNameList() As System.Collections.Specialized.StringCollection Implements IWizardMain.RegisteredUserNameList
        Get
            Return m_RegisteredUserNameList
        End Get
    End Property

    Public Property DataLength() As Integer Implements IWizardMain.DataLength
        Get
            Return m_DataLength
        End Get
        Set(ByVal Value As Integer)
            m_DataLength = Value
        End Set
    End Property

    ''イニシャライズで設定されてくる
    Public Property CardType() As HIDCardTypes Implements IWizardMain.CardType
        Get
            ' This property shares the myCardType field, so setting it after load does not change
            ' the titles already built.
            Return myCardType
        End Get
        Set(ByVal Value As HIDCardTypes)
            myCardType = Value
        End Set
    End Property

#End Region

End Class
End Namespace
