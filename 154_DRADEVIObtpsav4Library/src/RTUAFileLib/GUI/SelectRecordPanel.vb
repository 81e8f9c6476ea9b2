' Shows the user records read from a file in a list, lets the operator mark rows as selected or
' unmark them, and collects the selected ones for import. LoadData runs only while the panel is
' visible. It takes the wizard's buttons and the read records from the parent IWizardMain form,
' builds the columns and rows, and then refreshes the button states and the selected count. Each
' row's Tag holds its UserData, so the select and unselect handlers change Status on the shared
' record objects themselves. SetData gathers the Selected records into m_importData, which
' GetImportCardData returns.
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Utility
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Data
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.BasicType

Namespace RTUAFileLib.GUI
Public Class SelectRecordPanel
    Implements IWizardPanel

    ''' <summary>
    ''' Both button fields are owned by the parent wizard and stay Nothing until LoadData assigns
    ''' them. Any update call made before that fails on m_ReadButton.
    ''' </summary>
    Private m_NextButton As Button                          'Nextボタン
    Private m_ReadButton As Button                          '(一括)読込みボタン
    Private m_strSelectMark As String                       '選択マーク
    Private m_strListTitle41 As String                      'リストタイトル(ＩＤ)
    Private m_strListTitle42 As String                      'リストタイトル(ユーザーID)
    Private m_strListTitle43 As String                      'リストタイトル(カード種別)
    Private m_strDuplicated As String                       '重複
    Private m_strRegistered As String                       '登録済み
    Private m_strError As String                            'エラー
    ''' <summary>
    ''' This is the same list instance the wizard exposes as ReadedFileData, so status changes made
    ''' here are visible to the wizard as well.
    ''' </summary>
    Private m_readedFileData As List(Of UserData)                           '読込みファイル情報
    ''' <summary>
    ''' Stays Nothing until SetData runs. After that it holds only the records whose Status was
    ''' Selected at that moment.
    ''' </summary>
    Private m_importData As List(Of UserData)
    ''' <summary>
    ''' Created without showing UI (the False argument) before InitializeComponent. GetCardName
    ''' queries it for the selected plugin's card list.
    ''' </summary>
    Private m_AuthDeviceController As CAuthDeviceController     '認証デバイスコントローラ


#Region "初期化"
    Public Sub New()
        MyBase.New()

        ' デバイスコントローラの初期化
        m_AuthDeviceController = CAuthDeviceController.CreateDefaultInstance(False)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
    End Sub
#End Region


#Region "イベント"

    'コントロールのロード
    Private Sub SelectRecordPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'メッセージリソースの読み込み
        m_strListTitle41 = ResourceUtility.GetResourceGuiMessage("Message.ListTitle41")
        ' initList and updateList use these strings for the column headers and the status column,
        ' so they must be loaded before those run.
        m_strListTitle42 = ResourceUtility.GetResourceGuiMessage("Message.ListTitle42")
        m_strListTitle43 = ResourceUtility.GetResourceGuiMessage("Message.ListTitle43")
        m_strSelectMark = ResourceUtility.GetResourceGuiMessage("Message.SelectMark")
        m_strDuplicated = ResourceUtility.GetResourceGuiMessage("Message.Duplicated")
        m_strRegistered = ResourceUtility.GetResourceGuiMessage("Message.Registered")
        m_strError = ResourceUtility.GetResourceGuiMessage("Message.InvalidityCard")

    End Sub

    '選択ボタンのクリックイベント
    Private Sub btnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect_Acs.Click

        ' Only highlighted rows still in None become Selected. Rows that are Registered,
        ' Duplicated or Invalidity keep their status and text.
        For Each selectListItem As ListViewItem In lstData.SelectedItems
            Dim userData As UserData = CType(selectListItem.Tag, UserData)
            If userData.Status = CardStatus.None Then
                userData.Status = CardStatus.Selected
                selectListItem.Text = m_strSelectMark
            End If
        Next

        ' The status changes above must finish first, because every refresh below reads Status
        ' from the row tags.
        updateReadButtonEnable()
        updateSelectButtonEnable()
        updateSelectedUserCount()
        lstData.Focus()

    End Sub

    '解除ボタンのクリックイベント
    Private Sub btnUnSelect_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelect_Acs.Click

        ' Only Selected rows go back to None, and their status cell is blanked. Other statuses are
        ' left untouched.
        For Each selectListItem As ListViewItem In lstData.SelectedItems
            Dim userData As UserData = CType(selectListItem.Tag, UserData)
            If userData.Status = CardStatus.Selected Then
                userData.Status = CardStatus.None
                selectListItem.Text = ""
            End If
        Next

        updateReadButtonEnable()
        updateSelectButtonEnable()
        updateSelectedUserCount()
        lstData.Focus()

    End Sub

    '読込データリストのクリックイベント
    Private Sub lstData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstData.MouseUp
        ' A click or key only changes which rows are highlighted and never changes any status, so
        ' the read button state is not recomputed here.
        updateSelectButtonEnable()
        updateSelectedUserCount()
    End Sub

    '読込データリストのキーアップイベント
    Private Sub lstData_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstData.KeyUp
        updateSelectButtonEnable()
        updateSelectedUserCount()
    End Sub

#End Region

#Region "画面項目制御"

    '読込データリストの初期化
    Private Sub initList()
        ' The column order must match the order of the SubItems added in updateList: status text
        ' first, then user name, then card name.
        lstData.Columns.Add(m_strListTitle41, 100)
        lstData.Columns.Add(m_strListTitle42, 150)
        lstData.Columns.Add(m_strListTitle43, 100)
    End Sub

    '読込データリストの表示
    Private Sub updateList()

        ' The rows are cleared before BeginUpdate, so the rebuild is drawn once, when EndUpdate
        ' runs in Finally even if a row fails to build.
        lstData.Items.Clear()
        lstData.BeginUpdate()

        Try
            For Each userData As UserData In m_readedFileData
                Dim addListItem As ListViewItem = New ListViewItem(getUserStatusString(userData))
                addListItem.SubItems.Add(userData.DisplayUserName)
                addListItem.SubItems.Add(GetCardName(userData.CardType))
                addListItem.Tag = userData
                lstData.Items.Add(addListItem)
            Next
        Finally
            lstData.EndUpdate()
        End Try

        ' This shows the total number of rows, not the number of selected rows.
        lblListCount_No.Text = lstData.Items.Count.ToString()

    End Sub

    ''' <summary>
    ''' Looks up the display name in two stages. First it scans the selected plugin's
    ''' SupportCardList, comparing the enum name exactly and case-sensitively. If there is no
    ''' plugin, no list or no match, it falls back to a case-insensitive Select over the known card
    ''' types. For example, "felica" misses the exact match but reaches FELICA in the fallback.
    ''' </summary>
    Private Function GetCardName(ByVal CardType As String) As String

        Dim cardName As String = ""
        Dim cardInfoList As List(Of CCardInfo) = New List(Of CCardInfo)
        If Not m_AuthDeviceController.GetSelectedPlugin Is Nothing Then
            cardInfoList = m_AuthDeviceController.GetSelectedPlugin.SupportCardList
            If Not cardInfoList Is Nothing Then
                For Each cardInfo As CCardInfo In cardInfoList
                    If cardInfo.CardTypeInfo.CardType.ToString = CardType Then
                        cardName = cardInfo.CardTypeInfo.DisplayCardName
                        Return cardName
                    End If
                Next
            End If
        End If
        Select Case CardType.ToUpper
            Case CCardTypeInfo.ECardType.FcfCampus.ToString.ToUpper
                Dim fcfCardInfo As New CCardInfo_FcfCampus
                cardName = fcfCardInfo.CardTypeInfo.DisplayCardName
            Case CCardTypeInfo.ECardType.FcfGeneral.ToString.ToUpper
                Dim fcfCardInfo As New CCardInfo_FcfGeneral
                cardName = fcfCardInfo.CardTypeInfo.DisplayCardName
            Case CCardTypeInfo.ECardType.Felica.ToString.ToUpper
                Dim felicaCardInfo As New CCardInfo_FeliCa
                cardName = felicaCardInfo.CardTypeInfo.DisplayCardName
            Case CCardTypeInfo.ECardType.FelicaPrivate.ToString.ToUpper
                Dim felicaPCardInfo As New CCardInfo_FeliCaPrivate
                cardName = felicaPCardInfo.CardTypeInfo.DisplayCardName
            ' The literal "HID(Prox)" is accepted as a second spelling of the HID type.
            Case CCardTypeInfo.ECardType.HID.ToString.ToUpper _
                , "HID(Prox)".ToUpper
                Dim hidCardInfo As New CCardInfo_HID
                cardName = hidCardInfo.CardTypeInfo.DisplayCardName

            Case CCardTypeInfo.ECardType.HidIClass.ToString.ToUpper
                Dim hidiClassCardInfo As New CCardInfo_HIDiClass
                cardName = hidiClassCardInfo.CardTypeInfo.DisplayCardName
            Case CCardTypeInfo.ECardType.Ssfc.ToString.ToUpper
                Dim ssfcCardInfo As New CCardInfo_Ssfc
                cardName = ssfcCardInfo.CardTypeInfo.DisplayCardName
            ' An unknown type is shown as the raw CardType string unchanged.
            Case Else
                cardName = CardType
        End Select
        Return cardName
    End Function

    'ユーザーステータスに対応した表示文字列の取得
    Private Function getUserStatusString(ByVal userData As UserData) As String

        ' None, and any status not listed here, shows an empty cell.
        Select Case userData.Status
            Case CardStatus.Selected
                Return m_strSelectMark
            Case CardStatus.Registered
                Return m_strRegistered
            Case CardStatus.Duplicated
                Return m_strDuplicated
            Case CardStatus.Invalidity
                Return m_strError
            Case Else
                Return ""

        End Select

    End Function

    '読込みボタンの有効判定
    Private Sub updateReadButtonEnable()
        ' The read button needs at least one Selected row among all rows, not only the highlighted
        ' ones.
        Dim existSelectedData As Boolean = False    '選択済みユーザー存在フラグ
        Dim existSameUsername As Boolean = False    '同一ユーザー名存在フラグ

        '選択済みユーザーチェック
        For Each selectListItem As ListViewItem In lstData.Items
            Dim userData As UserData = CType(selectListItem.Tag, UserData)
            If userData.Status = CardStatus.Selected Then
                existSelectedData = True
            End If
        Next

        '同一ユーザー名存在チェック
        existSameUsername = Me.existSameUserName()

        ' The button is disabled as soon as two Selected rows share a user name, even if other
        ' rows are selected.
        m_ReadButton.Enabled = existSelectedData AndAlso Not existSameUsername

    End Sub

    '選択ボタンの有効判定
    Private Sub updateSelectButtonEnable()
        Dim existNone As Boolean = False            '未選択ユーザー存在フラグ
        Dim existSelected As Boolean = False        '選択済みユーザー存在フラグ
        Dim existError As Boolean = False           'エラーユーザー存在フラグ
        Dim existRegistered As Boolean = False      '登録済みユーザー存在フラグ
        Dim existDuplicated As Boolean = False      '重複ユーザー存在フラグ

        ' Only the highlighted rows are checked. The error, registered and duplicated flags do not
        ' feed either button below.
        For Each selectListItem As ListViewItem In lstData.SelectedItems
            Dim userData As UserData = CType(selectListItem.Tag, UserData)
            Select Case userData.Status

                Case CardStatus.None
                    existNone = True

                Case CardStatus.Selected
                    existSelected = True

                Case CardStatus.Invalidity
                    existError = True

                Case CardStatus.Registered
                    existRegistered = True

                Case CardStatus.Duplicated
                    existDuplicated = True

            End Select
        Next

        ' Select is enabled when any highlighted row can still be selected, and Unselect when any
        ' highlighted row is Selected. Both can be enabled at once for a mixed highlight.
        btnSelect_Acs.Enabled = existNone

        btnUnSelect_Acs.Enabled = existSelected

    End Sub

    '同一ユーザー名の存在判定
    Private Function existSameUserName() As Boolean
        ' This is a pairwise scan over all rows. For each Selected row it counts the Selected rows
        ' with the same UserName, itself included, so a count above 1 means a duplicate. Example:
        ' rows A (Selected, "u1"), B (None, "u1") and C (Selected, "u1") give a count of 2 at A,
        ' so the result is True.
        Dim count As Integer = 0

        For index As Integer = 0 To lstData.Items.Count - 1
            count = 0
            Dim userData As UserData = CType(lstData.Items(index).Tag, UserData)
            For index2 As Integer = 0 To lstData.Items.Count - 1
                ' A row that is not Selected leaves the inner loop at once with a count of 0, so
                ' it can never trigger a duplicate.
                If userData.Status <> CardStatus.Selected Then
                    Exit For
                End If
                Dim userData2 As UserData = CType(lstData.Items(index2).Tag, UserData)
                ' String.Equals is ordinal and case-sensitive, so "User" and "user" are treated as
                ' different names.
                If userData.UserName.Equals(userData2.UserName) _
                   AndAlso userData2.Status = CardStatus.Selected Then
                    count += 1
                End If
            Next
            If count > 1 Then
                Return True
            End If
        Next

        Return False

    End Function

    '選択件数の表示
    Private Sub updateSelectedUserCount()
        ' This counts over all rows, so highlighted rows that are not Selected do not change the
        ' number.
        Dim count As Integer = 0

        For Each selectListItem As ListViewItem In lstData.Items
            Dim userData As UserData = CType(selectListItem.Tag, UserData)
            If userData.Status = CardStatus.Selected Then
                count += 1
            End If
        Next

        lblSelectCount_No.Text = count.ToString()
    End Sub

#End Region

#Region "IWizardPanel実装"

    'パネルデータ読込み
    Public Sub LoadData() Implements IWizardPanel.LoadData

        '受渡しデータの復元
        If Me.Visible = True Then

            ' AddColonMark is applied to the label each time LoadData runs while the panel is
            ' visible.
            Dim lbl As Control() = {lblData_Acs}
            FormUtility.AddColonMark(lbl)

            ' The hosting form must implement IWizardMain. If it does not, CType throws
            ' InvalidCastException.
            Dim wizardMain As IWizardMain = CType(Me.ParentForm, IWizardMain)

            '戻りボタンは必ず有効
            wizardMain.WizrardBackButton.Enabled = True

            'Nextボタンの非表示と読込みボタンの表示
            m_NextButton = wizardMain.WizrardNextButton
            m_ReadButton = wizardMain.WizrardReadButton
            ' Sharing this list is why the selections made here persist on the wizard's data.
            m_readedFileData = wizardMain.ReadedFileData

            '初期値の設定
            m_NextButton.Visible = False
            ' The wizard's Next button is replaced by the read button for this step. Its enabled
            ' state is set by updateReadButtonEnable below.
            m_ReadButton.Visible = True

            '読込データリストの表示設定
            GuiUtil.SetListViewStyle3(lstData)

            'データ一覧リストの作成
            initList()

            'データ一覧リスト項目編集。
            updateList()

            '読込みボタンの使用可否設定
            updateReadButtonEnable()

            '選択ボタンの使用可否設定
            updateSelectButtonEnable()

            '選択件数の表示
            updateSelectedUserCount()

        End If

    End Sub

    'パネルデータ受渡し
    Public Sub SetData() Implements IWizardPanel.SetData

        ' Each call rebuilds m_importData from scratch, so records selected in an earlier call are
        ' not carried over.
        Dim result As String

        'データの取込み。
        m_importData = New List(Of UserData)
        For Each listViewItem As ListViewItem In lstData.Items
            Dim userData As UserData = CType(listViewItem.Tag, UserData)
            If userData.Status = CardStatus.Selected Then
                m_importData.Add(userData)
            End If
        Next

        '登録完了メッセージの表示
        result = String.Format(ResourceUtility.GetResourceMessage("Message.CompleteUpdate"), m_importData.Count.ToString())
        ' The completion message reports how many records were collected. It is formatted from a
        ' resource string with the count as argument {0}.
        MessageBox.Show(result, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    'パネルデータ取得
    Public ReadOnly Property GetImportCardData() As List(Of UserData)
        Get
            ' Returns Nothing until SetData has run at least once.
            Return m_importData
        End Get
    End Property

#End Region

End Class
End Namespace
