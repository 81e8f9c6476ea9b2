' A form for assigning IC card IDs to a list of users. The caller fills four parallel string
' collections through the properties: auth numbers, user names, card IDs and card types. Load
' shows them as a two-column ListView. Reading a card, by button or double-click on a row, asks
' the selected auth device plugin for an ID, rejects duplicates, and writes the ID and type into
' the collections at that row's index. Clear blanks them again. The collections are changed in
' place, so the results are visible through the same properties afterwards. The properties must be
' set before the form loads, because Load builds the list from them.
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.Library.UserAuth.Resource

Namespace GUI
Public Class FICCardSerialRead2

    ''' <summary>
    ''' Card type names stored in the card type collection. updateListView and cardCheck compare
    ''' them with plugin card types, which are turned into strings with ReadCardType.ToString.
    ''' </summary>
    Public Const CARD_FELICA As String = "TypeC"
    Public Const CARD_TYPEA As String = "TypeA"
    Public Const CARD_HID As String = "Hid"
    Public Const CARD_FCFGENERAL As String = "FcfGeneral"
    Public Const CARD_FCFCAMPUS As String = "FcfCampus"
    Public Const CARD_SSFC As String = "Ssfc"
    Public Const CARD_FELICAPRIVATE As String = "FelicaPrivate"
    Public Const CARD_NONE As String = "None"
    Public Const CARD_HIDICLASS As String = "HidIClass"
    Public Const CARD_MIFAREPID As String = "MifarePid"
    Public Const CARD_LEGICPID As String = "LegicPid"
    Public Const CARD_MIFAREUID As String = "MifareUid"
    Public Const CARD_LEGICUID As String = "LegicUid"

    ''' <summary>
    ''' Index i of the auth number, user name, card ID and card type collections describes the same
    ''' user, and also ListView row i. ReadCardID and the clear handler write by row index, so the
    ''' collections must keep row order.
    ''' </summary>
    Private m_AuthNoList As New System.Collections.Specialized.StringCollection
    Private m_UserNameList As New System.Collections.Specialized.StringCollection

    Private m_CardIDList As New System.Collections.Specialized.StringCollection
    Private m_CardTypeList As New System.Collections.Specialized.StringCollection

    Private m_DeviceCardTypeList As New List(Of CCardTypeInfo.ECardType)
    Private m_PluginName As String
    Private m_ConfigData As String

    ''' <summary>
    ''' A single controller is created with the form; its plugin ID is set again before every read.
    ''' </summary>
    Private m_AuthDeviceController As CAuthDeviceController = CAuthDeviceController.CreateDefaultInstance(False)

    ''' <summary>
    ''' Passed into FSelectSsfc before each read when IsSsfcTypeA is set, and read back only when
    ''' that dialog picks Ssfc.
    ''' </summary>
    Private m_IsSelectSsfc As Boolean
    ''' <summary>
    ''' When True, every read first asks FSelectSsfc for the card type and rebuilds the device card
    ''' type list from the answer.
    ''' </summary>
    Private m_IsSsfcTypeA As Boolean

    Private rm As System.Resources.ResourceManager

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Public Property IsSelectSsfc() As Boolean
        Get
            Return m_IsSelectSsfc
        End Get
        Set(ByVal value As Boolean)
            m_IsSelectSsfc = value
        End Set
    End Property

    Public Property IsSsfcTypeA() As Boolean
        Get
            Return m_IsSsfcTypeA
        End Get
        Set(ByVal value As Boolean)
            m_IsSsfcTypeA = value
        End Set
    End Property

    Private Sub initListView()
        ltvUser.View = View.Details
        ltvUser.MultiSelect = False
        ltvUser.GridLines = True
        ltvUser.CheckBoxes = False
        ltvUser.HideSelection = False
        ltvUser.FullRowSelect = True
        ltvUser.HoverSelection = False
        ltvUser.HeaderStyle = ColumnHeaderStyle.Nonclickable

        ltvUser.Columns.Add(CResourceUtility.getResource("USER_NAME"), 240, HorizontalAlignment.Left)
        ' The second column takes the remaining width, less 240 for the first column and 20 more;
        ' a 500-pixel list gives it 240.
        ltvUser.Columns.Add(CResourceUtility.getResource("ICCARD_INFO"), ltvUser.Width - 240 - 20, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the collections. If the auth, name and card ID counts differ, it
    ''' returns and leaves the list as it was; the card type count is not checked. HID and HID
    ''' iClass rows show a "Registered" text instead of the ID. FCF campus, FCF general and SSFC
    ''' rows show at most the first 32 characters. Other types, and empty IDs, show the stored text
    ''' as it is.
    ''' </summary>
    Private Sub updateListView(ByVal IsUpdata As Boolean, Optional ByVal nNowFocusItemNo As Integer = -1)
        If m_AuthNoList.Count <> m_UserNameList.Count Then
            Exit Sub
        End If
        If m_UserNameList.Count <> m_CardIDList.Count Then
            Exit Sub
        End If

        Dim item As ListViewItem
        ltvUser.Items.Clear()

        For i As Integer = 0 To m_AuthNoList.Count - 1
            'Userリスト更新
            item = ltvUser.Items.Add(m_UserNameList(i))

            '内容更新
            If m_CardIDList(i).Length > 0 Then
                Select Case m_CardTypeList(i)
                    Case CARD_HID, CARD_HIDICLASS
                        'HID な時は "Registered"と表示する
                        item.SubItems.Add(CResourceUtility.getResource("EditMode_Registered"))
                    Case CARD_FCFCAMPUS, CARD_FCFGENERAL, CARD_SSFC
                        item.SubItems.Add(getCardUserID(m_CardIDList(i)))
                    Case Else
                        item.SubItems.Add(m_CardIDList(i))
                End Select
            Else
                '空文字が格納されている場合
                item.SubItems.Add(m_CardIDList(i))
            End If

        Next

        'フォーカスの設定
        'ICカード情報クリア時（IsUpdata引数がfalse）は設定済のフォーカスを元に戻す。
        If IsUpdata Then
            ' After a successful read, selection moves to the next row so cards can be read in
            ' sequence. With 3 rows, reading row 0 selects row 1, while reading row 2 fails the
            ' test (2 > 2) and falls back to row 0.
            If nNowFocusItemNo > -1 AndAlso (ltvUser.Items.Count - 1) > nNowFocusItemNo Then
                ltvUser.Items(nNowFocusItemNo + 1).Selected = True
            ElseIf ltvUser.Items.Count > 0 Then
                ltvUser.Items(0).Selected = True
            End If
        Else
            ' Re-selects the same row; nNowFocusItemNo must be a valid index here, since the
            ' default of -1 would throw.
            ltvUser.Items(nNowFocusItemNo).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Order matters: resources and tooltips are applied, then the columns are built, then rows are
    ''' filled from the collections, and the Clear button state is set last.
    ''' </summary>
    Private Sub FSerialRead_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CResourceUtility.SetResource(Me, ToolTip1)
        AutoScaleMode = Windows.Forms.AutoScaleMode.None
        lnkHelp.LinkArea = New LinkArea(0, lnkHelp.Text.Length)

        initListView()
        updateListView(True)

        updateButtonEnable()
    End Sub

    Public Property ConfigData() As String
        Get
            Return m_ConfigData
        End Get
        Set(ByVal value As String)
            m_ConfigData = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the caller's list object itself. ReadCardID clears and refills it when
    ''' IsSsfcTypeA is set, so the caller's list changes too.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Property DeviceCardTypeList() As List(Of CCardTypeInfo.ECardType)
        Get
            Return m_DeviceCardTypeList
        End Get
        Set(ByVal value As List(Of CCardTypeInfo.ECardType))
            m_DeviceCardTypeList = value
        End Set
    End Property

    Public Property PluginName() As String
        Get
            Return m_PluginName
        End Get
        Set(ByVal value As String)
            m_PluginName = value
        End Set
    End Property

    Public Property CardIDList() As StringCollection
        Get
            Return m_CardIDList
        End Get
        Set(ByVal value As StringCollection)
            m_CardIDList = value
        End Set
    End Property

    Public Property AuthNoList() As StringCollection
        Get
            Return m_AuthNoList
        End Get
        Set(ByVal value As StringCollection)
            m_AuthNoList = value
        End Set
    End Property

    Public Property UserNameList() As StringCollection
        Get
            Return m_UserNameList
        End Get
        Set(ByVal value As StringCollection)
            m_UserNameList = value
        End Set
    End Property

    Public Property CardTypeList() As StringCollection
        Get
            Return m_CardTypeList
        End Get
        Set(ByVal value As StringCollection)
            m_CardTypeList = value
        End Set
    End Property

    Private Sub btnReadCardID_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCardID_Acs.Click
        ReadCardID()
    End Sub

    ''' <summary>
    ''' Reads a card into the selected row and does nothing when no row is selected. A cancelled
    ''' SSFC dialog exits inside the Try, so the Finally still runs, but the list is not refreshed.
    ''' </summary>
    Private Sub ReadCardID()
        If ltvUser.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim item As ListViewItem = ltvUser.SelectedItems(0)
        Dim nNowFocusItemNo As Integer = item.Index
        Dim IsUpdata As Boolean = False

        Try
            If IsSsfcTypeA Then
                m_DeviceCardTypeList.Clear()

                Using frmSelectSsfc As New FSelectSsfc
                    frmSelectSsfc.IsSelectSsfc = m_IsSelectSsfc
                    If frmSelectSsfc.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If frmSelectSsfc.CardType.Equals(CCardTypeInfo.ECardType.Ssfc.ToString) Then
                            m_DeviceCardTypeList.Add(CCardTypeInfo.ECardType.Ssfc)
                            ' The Ssfc choice is kept only when Ssfc is picked.
                            m_IsSelectSsfc = frmSelectSsfc.IsSelectSsfc
                        Else
                            m_DeviceCardTypeList.Add(CCardTypeInfo.ECardType.Mifare)
                        End If
                    Else
                        Exit Sub
                    End If
                End Using
            End If

            m_AuthDeviceController.SelectedPluginID = m_PluginName
            ' The overriding plugin ID applies only when exactly one card type is requested.
            If ((m_DeviceCardTypeList.Count = 1) And m_DeviceCardTypeList.Contains(CCardTypeInfo.ECardType.ExtraCardType_117)) Then
                'パスワード認証時にKeyBoardEmulationとして動作する対応
                m_AuthDeviceController.SelectedPluginID = "KeyBoardEmulation"
            End If

            If m_AuthDeviceController.GetSelectedPlugin().GetCardID(Me, m_DeviceCardTypeList, m_ConfigData, 5) Then

                Dim cardID As String = m_AuthDeviceController.GetSelectedPlugin().ReadCardID
                Dim cardType As String = m_AuthDeviceController.GetSelectedPlugin().ReadCardType.ToString

                'グループ内重複チェック
                If Not cardCheck(cardType, cardID) Then
                    MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' The raw ID is shown at once; updateListView below rebuilds the row and applies
                ' the per-type display rule.
                item.SubItems(1).Text = cardID
                m_CardTypeList(item.Index) = cardType
                m_CardIDList(item.Index) = cardID
                IsUpdata = True   '追加
            Else
                ' Other failure results close the read without any message.
                If m_AuthDeviceController.GetSelectedPlugin().ReadResult = CAuthDevicePlugin.ReadResultEnum.CreatePluginInstanceError Then
                    MessageBox.Show(CResourceUtility.getResource("Message_LoadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf m_AuthDeviceController.GetSelectedPlugin().ReadResult = CAuthDevicePlugin.ReadResultEnum.NotInstalledError Then
                    MessageBox.Show(CResourceUtility.getResource("Message_SelectedPluginError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

        Catch ex As Exception

        Finally
            '日本向け対応
            '「％正常で実行されました。」が出力されて例外が発生する
            arithmeticExceptionAvoid()
        End Try

        ' Runs after a success, a failure or a swallowed exception, but not after an early Exit
        ' Sub. IsUpdata decides whether focus advances or stays on the same row.
        updateListView(IsUpdata, nNowFocusItemNo)
        updateButtonEnable()

        btnReadCardID_Acs.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Close()
    End Sub

    ''' <summary>
    ''' Answering No sets DialogResult to None and returns, which keeps the form open. Edits already
    ''' written to the collections are not undone on Cancel.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If (MessageBox.Show(CResourceUtility.getResource("CONFIRM_CANCEL"), _
                             Application.ProductName, _
                             MessageBoxButtons.YesNo, _
                             MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Close()
    End Sub

    Private Sub ltvUser_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ltvUser.DoubleClick
        ReadCardID()
    End Sub

    ''' <summary>
    ''' Clears only the selected row, after the user confirms; the row stays selected, and the Clear
    ''' button then turns off because its text is now empty.
    ''' </summary>
    Private Sub btnClear_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear_Acs.Click
        If ltvUser.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            If MessageBox.Show(CResourceUtility.getResource("ICCARD_DATA_CLEAR_ASK"), _
                               Application.ProductName, _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                Exit Sub
            End If
        End If

        Dim item As ListViewItem = ltvUser.SelectedItems(0)

        ' ID and type are blanked together so the row keeps a consistent state for updateListView
        ' and cardCheck.
        m_CardIDList(item.Index) = ""        'カードID
        m_CardTypeList(item.Index) = ""      'カードタイプ

        item.SubItems(1).Text = ""

        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' Resets the floating-point control word through the C runtime after each plugin read;
    ''' ReadCardID calls it from its Finally block.
    ''' </summary>
    Private Sub arithmeticExceptionAvoid()
        '数値演算例外発生を抑止設定
        '   convert.ToInt32(x)の時に該当例外が発生する
        '   精度の問題があり「％正常で実行されました。」を抑止している
        _controlfp(31, &HFFFFF)
    End Sub

    ''' <summary>
    ''' Platform invoke of the C runtime's _controlfp; it returns the resulting control word, which
    ''' the caller ignores.
    ''' </summary>
    <CLSCompliant(False)> _
    <DllImport("msvcr70.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function _controlfp(ByVal n As Integer, ByVal mask As Integer) As Integer
    End Function


    '----------------------------------------------------------------------------------------------------
    '  Function		: SetHelpProvider
    '  Description	: Helpファイルのパスを設定します
    '----------------------------------------------------------------------------------------------------
    Public Sub SetHelpProvider(ByVal sHelpFolderPath As String)
        ' With no namespace set, the default help file in the given folder is used. Otherwise the
        ' folder is put in front of the existing file name, so a second call adds the folder
        ' again.
        With Me.HelpProvider1
            If .HelpNamespace = "" Then
                .HelpNamespace = sHelpFolderPath & "\\AdminToolHelp.chm"
            Else
                .HelpNamespace = sHelpFolderPath & "\" & .HelpNamespace
            End If

            .SetHelpNavigator(Me, HelpNavigator.Topic)
        End With
    End Sub

    '----------------------------------------------------------------------------------------------------
    '  <Method>
    '    lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
    '
    '  <説明>
    '    Helpリンク用クリック　
    '  
    '  <備考>
    '----------------------------------------------------------------------------------------------------
    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        ' Uses the shared DoShowHelp of FICCardSerialRead, not the copy declared in this class.
        FICCardSerialRead.DoShowHelp(Me, Me.HelpProvider1)

    End Sub
    '----------------------------------------------------------------------------------------------------
    '  <Method>
    ' DoShowHelp(ByVal objFrm As Form, ByVal objHelpProvider As HelpProvider)
    '
    '  <説明>
    '    Help表示
    '  
    '  <備考>
    '----------------------------------------------------------------------------------------------------
    Public Shared Sub DoShowHelp(ByVal objFrm As Form, ByVal objHelpProvider As HelpProvider)
        ' Help opens only when a keyword is set for the form, using the provider's file and
        ' navigator; a new Control serves as the parent.
        Dim strHelpKeyword As String = objHelpProvider.GetHelpKeyword(objFrm)
        If strHelpKeyword <> "" Then
            Help.ShowHelp(New Control(), objHelpProvider.HelpNamespace, objHelpProvider.GetHelpNavigator(objFrm), objHelpProvider.GetHelpKeyword(objFrm))
        End If

    End Sub

    ''' <summary>
    ''' Clear is enabled only when a row is selected and its second column is not empty. It is
    ''' called on load, after a read or clear, and on key or mouse release in the list.
    ''' </summary>
    Private Sub updateButtonEnable()

        Dim bEnable As Boolean = True

        If ltvUser.SelectedItems.Count = 0 Then
            bEnable = False
        Else
            Dim item As ListViewItem = ltvUser.SelectedItems(0)
            If String.Empty.Equals(item.SubItems(1).Text) Then
                bEnable = False
            End If
        End If

        btnClear_Acs.Enabled = bEnable

    End Sub

    Private Sub ltvUser_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ltvUser.KeyUp
        updateButtonEnable()
    End Sub

    Private Sub ltvUser_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ltvUser.MouseUp
        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' Returns False when the card already appears in any row. For FCF campus, FCF general and SSFC
    ''' types only the first 32 characters are compared, so two 40-character IDs that share the
    ''' first 32 count as the same card. Other types need an exact match. Blank stored IDs match
    ''' only a blank new ID.
    ''' </summary>
    Private Function cardCheck(cardType As String, cardID As String) As Boolean
        If (CARD_FCFCAMPUS.Equals(cardType) OrElse CARD_FCFGENERAL.Equals(cardType) OrElse CARD_SSFC.Equals(cardType)) Then

            Dim i As Integer = 0
            Do While i < m_CardIDList.Count
                If (getCardUserID(m_CardIDList.Item(i)).Equals(getCardUserID(cardID))) Then
                    Return False
                End If
                i = i + 1
            Loop
        Else

            If (m_CardIDList.Contains(cardID)) Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Empty or Nothing gives "". An ID shorter than 32 characters comes back whole, and a
    ''' 40-character ID is cut to its first 32.
    ''' </summary>
    Private Function getCardUserID(ByVal origialData As String) As String
        If (origialData Is Nothing OrElse "".Equals(origialData)) Then
            Return ""
        End If
        If (origialData.Length < 32) Then
            Return origialData
        End If
        Dim uid As String = origialData.Substring(0, 32)

        Return uid
    End Function
End Class
End Namespace
