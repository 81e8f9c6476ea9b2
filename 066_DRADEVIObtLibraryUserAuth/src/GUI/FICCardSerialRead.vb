' Lets the user assign a card ID to each user row by reading a card through a reader plugin chosen
' by CardType. The caller sets the parallel collections AuthNoList, UserNameList, CardIDList and
' optionally CardTypeList, plus the reader settings, before showing the form. On Load the form
' creates only the plugins its CardType needs, builds a two-column list view and fills it. Each
' read, from the button or a double click, goes through ReadCardID: it configures one plugin,
' shows its dialog, refuses an ID another row already holds, writes the ID and type at the
' selected row's index and selects the next row. Clear blanks a row, and the caller reads the
' edited collections back after closing.
Option Explicit On 

Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports DRADEVIO.bt.Library.UserAuth.Resource
Imports System.Resources
Imports System.Windows.Forms

Namespace GUI
''' <summary>
''' シリアルID登録フォーム
''' </summary>
''' <remarks></remarks>
Public Class FICCardSerialRead
    Inherits System.Windows.Forms.Form
#Region "定数"
    ''' <summary>
    ''' The CARD_ constants are the values CardType is switched on in Load, ReadCardID and
    ''' updateListView. CardType2 is only ever compared with TypeA and Android, which turn on extra
    ''' TypeA or NFC reading for the FeliCa-family plugins.
    ''' </summary>
    Public Const CARD_FELICA As String = "TypeC" 'separate Mifare and FeliCa card because ACS library can not support reading Mifare 15693 cards.
    Public Const CARD_TYPEA As String = "TypeA" 'add TypeA card type.

    ''' <summary>
    ''' A CardType equal to none of these constants matches no Case, so no plugin is created and a
    ''' read does nothing.
    ''' </summary>
    Public Const CARD_HID As String = "HID"
    Public Const CARD_FCFGENERAL As String = "FcfGeneral"    ' 001580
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
    ''' Multiple and ExtraCardType_143 share one branch: both run the multiple-card plugin with its
    ''' CardType set to ExtraCardType_143.
    ''' </summary>
    Public Const CARD_MULTIPLE As String = "Multiple"
    ''' <summary>
    ''' As a CardType, Android reads through the IC plugin with CardType Android. As a CardType2, it
    ''' sets WithNFC on the FeliCa, FCF, Ssfc and FeliCa private plugins.
    ''' </summary>
    Public Const CARD_ANDROID As String = "Android"

    Public Const CARD_EXTRACARDTYPE_143 As String = "ExtraCardType_143"
    ''' <summary>
    ''' Mifare is not a CardType case. It is compared with TypeAPluginMode, and it is the card type
    ''' handed to the multiple plugin on the TypeA path.
    ''' </summary>
    Public Const CARD_MIFARE As String = "Mifare"
#End Region

#Region "DllImport"
    ''' <summary>
    ''' This is the C runtime _controlfp, which sets the floating-point control word under a mask
    ''' and returns the new word. arithmeticExceptionAvoid calls it after every reader dialog.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("msvcr70.dll", EntryPoint:="_controlfp", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    <CLSCompliant(False)> _
    Public Shared Function _controlfp(ByVal n As Integer, ByVal mask As Integer) As Integer
    End Function
#End Region

#Region "Fields"

    ''' <summary>
    ''' カード種別
    ''' </summary>
    ''' <remarks></remarks>
    Private m_CardType As String
    ''' <summary>
    ''' CardType2 defaults to None, so unless the caller changes it, every WithTypeA and WithNFC
    ''' flag that ReadCardID sets from it is False.
    ''' </summary>
    Private m_CardType2 As String = CARD_NONE
    ''' <summary>
    ''' The collections are parallel: entry i of each belongs to list row i, because updateListView
    ''' adds rows in collection order and ReadCardID writes back by item.Index. CardTypeList needs
    ''' at least one entry per card ID for those writes to land.
    ''' </summary>
    Private m_AuthNoList As New Specialized.StringCollection
    Private m_UserNameList As New Specialized.StringCollection
    Private m_CardIDList As New Specialized.StringCollection
    Private m_CardTypeList As New Specialized.StringCollection

    ''' <summary>
    ''' The FeliCa private plugin receives this setting as PrivateSetting before each read. Nothing
    ''' else uses it.
    ''' </summary>
    Private m_PrivateCardSetting As String

    ''' <summary>
    ''' These reader settings stay strings and are copied onto the HID iClass and Mifare PID plugins
    ''' just before their dialogs open, so changes take effect on the next read.
    ''' </summary>
    Private m_HIDiClassIdLength As String
    Private m_MifareBlockNo As String
    Private m_MifareKeyNo As String
    Private m_MifareKey1 As String
    Private m_MifareKey2 As String
    ''' <summary>
    ''' The Legic PID plugin receives these two settings. The Legic UID path on TypeA ignores them
    ''' and uses fixed values instead.
    ''' </summary>
    Private m_LegicIdStamp As String
    Private m_LegicPidLength As String

    ''' <summary>
    ''' The default "_None" matches neither "Mifare" nor "Legic", so a TypeA read falls through to
    ''' the multiple plugin if it is installed, and otherwise to the IC plugin.
    ''' </summary>
    Private m_TypeAPluginMode As String = "_None"

    ''' <summary>
    ''' 非接プラグイン
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ICPlugin As CICCardPlugin
    ''' <summary>
    ''' HID読み取りプラグイン
    ''' </summary>
    ''' <remarks></remarks>
    Private m_HIDPlugin As CHIDCardPlugin

    ''' <summary>
    ''' FCF readプラグイン
    ''' </summary>
    ''' <remarks></remarks>
    Private m_FCFCPlugin As CFcfCampusCardPlugin
    '<<<<<001580<<<<<
    Private m_FCFGPlugin As CFcfGenericCardPlugin
    '>>>>>001580>>>>>

    Private m_SSFCPlugin As CSsfcCard
    ''' <summary>
    ''' FeliCaプライベートエリア読み取りプラグイン
    ''' </summary>
    ''' <remarks></remarks>
    Private m_PrivatePlugin As CFelicaPrivateCardPlugin

    ''' <summary>
    ''' Each plugin field stays Nothing until FSerialRead_Load creates the plugins matching
    ''' m_CardType. Changing CardType after Load would lead ReadCardID to a plugin that was never
    ''' created.
    ''' </summary>
    Private m_HIDiClassPlugin As CHIDiClassCardPlugin
    Private m_MifarePidPlugin As CMifarePidCardPlugin
    Private m_LegicPidPlugin As CLegicPidCardPlugin
    ''' <summary>
    ''' The UID readers for TypeA reuse the PID plugin classes, set to UID mode through TypeAMode
    ''' before each dialog.
    ''' </summary>
    Private m_MifareUidPlugin As CMifarePidCardPlugin
    Private m_LegicUidPlugin As CLegicPidCardPlugin

    Private m_MultiplePlugin As CMultipleCardPlugin

    Private rm As ResourceManager
#End Region

    ''' <summary>
    ''' カード種別
    ''' </summary>
    ''' <remarks></remarks>

    Public Property CardType() As String
        Get
            Return m_CardType
        End Get
        Set(ByVal Value As String)
            ' Set this before the form loads, because Load chooses which plugins to create from
            ' it.
            m_CardType = Value
        End Set
    End Property

    Public Property CardType2() As String
        Get
            ' Only the TypeA and Android values change behaviour; any other value leaves the
            ' extra-reading flags False.
            Return m_CardType2
        End Get
        Set(ByVal Value As String)
            m_CardType2 = Value
        End Set
    End Property

    Public Property AuthNoList() As Specialized.StringCollection
        Set(ByVal value As Specialized.StringCollection)
            ' Only this collection's Count is used, to check that it matches the user names before
            ' rows are built.
            m_AuthNoList = value
        End Set
        Get
            Return m_AuthNoList
        End Get
    End Property
    Public Property UserNameList() As Specialized.StringCollection
        Set(ByVal value As Specialized.StringCollection)
            ' Each entry becomes the first-column text of one list row, in the same order.
            m_UserNameList = value
        End Set
        Get
            Return m_UserNameList
        End Get
    End Property

    Public Property PrivateCardSetting() As String
        Set(ByVal value As String)
            ' The value is passed unchanged to the FeliCa private plugin's PrivateSetting.
            m_PrivateCardSetting = value
        End Set
        Get
            Return m_PrivateCardSetting
        End Get
    End Property


    Public Property HIDiClassIdLength() As String
        Set(ByVal value As String)
            ' The value is copied to the HID iClass plugin's IdLength before each read.
            m_HIDiClassIdLength = value
        End Set
        Get
            Return m_HIDiClassIdLength
        End Get
    End Property
    Public Property MifareBlockNo() As String
        Set(ByVal value As String)
            ' This value and the three after it are copied to the Mifare PID plugin's BlockNo,
            ' KeyNo, MifareKey1 and MifareKey2 before each read.
            m_MifareBlockNo = value
        End Set
        Get
            Return m_MifareBlockNo
        End Get
    End Property
    Public Property MifareKeyNo() As String
        Set(ByVal value As String)
            m_MifareKeyNo = value
        End Set
        Get
            Return m_MifareKeyNo
        End Get
    End Property
    Public Property MifareKey1() As String
        Set(ByVal value As String)
            m_MifareKey1 = value
        End Set
        Get
            Return m_MifareKey1
        End Get
    End Property
    Public Property MifareKey2() As String
        Set(ByVal value As String)
            m_MifareKey2 = value
        End Set
        Get
            Return m_MifareKey2
        End Get
    End Property


    Public Property LegicIdStamp() As String
        Set(ByVal value As String)
            ' The value is copied to the Legic PID plugin's IdStamp before each read.
            m_LegicIdStamp = value
        End Set
        Get
            Return m_LegicIdStamp
        End Get
    End Property
    Public Property LegicPidLength() As String
        Set(ByVal value As String)
            ' The value is copied to the Legic PID plugin's PidLength before each read.
            m_LegicPidLength = value
        End Set
        Get
            Return m_LegicPidLength
        End Get
    End Property

    Public Property TypeAPluginMode() As String
        Set(ByVal value As String)
            ' The comparison with "Mifare" and "Legic" is an ordinal String.Equals, so it is
            ' case-sensitive. For example, "mifare" is not matched and takes the multiple-plugin
            ' or IC-plugin path.
            m_TypeAPluginMode = value
        End Set
        Get
            Return m_TypeAPluginMode
        End Get
    End Property

    Public Property CardIDList() As Specialized.StringCollection
        Set(ByVal value As Specialized.StringCollection)
            m_CardIDList = value
            ' When m_CardTypeList is Nothing or empty, setting CardIDList fills it with one blank
            ' per card ID. Stored types set before CardIDList are kept.
            If (Not (m_CardIDList Is Nothing)) Then
                If ((m_CardTypeList Is Nothing) OrElse (m_CardTypeList.Count = 0)) Then
                    m_CardTypeList = New Specialized.StringCollection
                    For i As Integer = 0 To (m_CardIDList.Count - 1) Step 1
                        m_CardTypeList.Add("")
                    Next
                End If
            End If
        End Set
        Get
            ' Returns the collection that ReadCardID and the Clear button write into, so the
            ' caller sees every per-row edit after the form closes.
            Return m_CardIDList
        End Get
    End Property


    Public Property CardTypeList() As Specialized.StringCollection
        Set(ByVal value As Specialized.StringCollection)
            ' When set, this collection needs one entry per card ID, since ReadCardID and Clear
            ' index it by list row.
            m_CardTypeList = value
        End Set
        Get
            Return m_CardTypeList
        End Get
    End Property

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
#End Region

#Region "イベントハンドラ"

    ''' <summary>
    ''' 「非接リーダーでの取得ボタン」押下時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnReadCardID_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCardID_Acs.Click

        ' The button and a double click on the list both lead to the same read routine.
        ReadCardID()

    End Sub


#Region "ReadCardID"
    ''' <summary>
    ''' Reads one card for the selected row. It prepares the plugin for m_CardType, shows its dialog
    ''' and, on success, rejects duplicates through cardCheck, then updates the row's text,
    ''' m_CardIDList and m_CardTypeList at the same index and advances the selection. Every path
    ''' ends with the floating-point reset in Finally.
    ''' </summary>
    Private Sub ReadCardID()

        ' With no row selected, the method returns before the Try, so no dialog opens and no
        ' floating-point reset runs.
        If ltvUser.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ' MultiSelect is off, so item 0 is the only selection. Its Index is also the collection
        ' index.
        Dim item As ListViewItem = ltvUser.SelectedItems.Item(0)
        Try

            Dim cardID As String
            Dim readCardType As String
            ' Branches not listed below never set cardID, so they need no default.
            Select Case m_CardType
                Case CARD_FELICA
                    ' The plugin's CardType is set before the dialog and read back after it. The
                    ' stored row type is whatever the plugin reports, not necessarily m_CardType.
                    m_ICPlugin.CardType = m_CardType
                    If CARD_TYPEA.Equals(CardType2) Then
                        m_ICPlugin.WithTypeA = True
                    Else
                        m_ICPlugin.WithTypeA = False
                    End If
                    If CARD_ANDROID.Equals(CardType2) Then
                        m_ICPlugin.WithNFC = True
                    Else
                        m_ICPlugin.WithNFC = False
                    End If
                    ' A plugin ShowDialog returning True means a card was read. False shows the
                    ' plugin's own ResultMessage.
                    If (m_ICPlugin.ShowDialog(Me)) Then
                        cardID = m_ICPlugin.CardID
                        readCardType = m_ICPlugin.CardType
                        ' The duplicate check runs before any write, so a refused ID leaves the
                        ' row, both collections and the selection untouched.
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        ' The IC plugin's ID is shown in full in column 1.
                        item.SubItems.Item(1).Text = cardID
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = readCardType
                        ' The selection moves down one row when a next row exists. For example,
                        ' with 3 rows and row 1 selected, 3 > 2, so row 2 is selected. With row 2
                        ' selected, 3 > 3 fails and the selection stays, so the last row can be
                        ' read again.
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        MessageBox.Show(m_ICPlugin.ResultMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Case CARD_TYPEA
                    ' TypeA tries four paths in order: Mifare UID mode, Legic UID mode, the
                    ' multiple plugin if installed, and the IC plugin as the fallback.
                    ' updateListView follows the same order when deciding what to display.
                    If m_TypeAPluginMode.Equals(CARD_MIFARE) Then
                        m_MifareUidPlugin.TypeAMode = "UID"
                        If m_MifareUidPlugin.ShowDialog(Me) Then
                            cardID = m_MifareUidPlugin.CardID
                            ' UID reads store m_CardType, which is TypeA here, as the row's type.
                            readCardType = m_CardType
                            If (cardCheck(cardID) = False) Then
                                MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                            item.SubItems.Item(1).Text = cardID
                            m_CardIDList(item.Index) = cardID
                            m_CardTypeList(item.Index) = readCardType
                            Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                            If ltvUser.Items.Count > selectedIndex + 1 Then
                                ltvUser.Items.Item(selectedIndex).Selected = False
                                ltvUser.Items.Item(selectedIndex + 1).Selected = True
                            End If
                        Else
                            ' Any failure other than CardDetectError closes quietly, with no
                            ' message.
                            If (m_MifareUidPlugin.ReadResult = CPidCardSuper.ReadResultEnum.CardDetectError) Then
                                MessageBox.Show(CResourceUtility.getResource("Message_LoadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        End If
                    ElseIf m_TypeAPluginMode.Equals("Legic") Then
                        ' The Legic UID path uses fixed values: an empty IdStamp, PidLength "0"
                        ' and port COM3. It does not read LegicIdStamp or LegicPidLength.
                        m_LegicUidPlugin.IdStamp = ""
                        m_LegicUidPlugin.PidLength = "0"
                        m_LegicUidPlugin.ComPort = "COM3"

                        m_LegicUidPlugin.TypeAMode = "UID"
                        If m_LegicUidPlugin.ShowDialog(Me) Then
                            cardID = m_LegicUidPlugin.CardID
                            readCardType = m_CardType
                            If (cardCheck(cardID) = False) Then
                                MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                            item.SubItems.Item(1).Text = cardID
                            m_CardIDList(item.Index) = cardID
                            m_CardTypeList(item.Index) = readCardType
                            Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                            If ltvUser.Items.Count > selectedIndex + 1 Then
                                ltvUser.Items.Item(selectedIndex).Selected = False
                                ltvUser.Items.Item(selectedIndex + 1).Selected = True
                            End If
                        Else
                            If (m_LegicUidPlugin.ReadResult = CPidCardSuper.ReadResultEnum.CardDetectError) Then
                                MessageBox.Show(CResourceUtility.getResource("Message_LoadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        End If
                    ElseIf (m_MultiplePlugin.IsInstalled()) Then
                        ' The multiple plugin is given Mifare as its card type on this path, and
                        ' the row stores m_CardType (TypeA).
                        m_MultiplePlugin.CardType = CARD_MIFARE
                        If (m_MultiplePlugin.ShowDialog(Me)) Then
                            cardID = m_MultiplePlugin.CardID
                            If (cardCheck(cardID) = False) Then
                                MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                            ' The row shows the registered text instead of the ID; updateListView
                            ' repeats this for the same mode when the form reloads.
                            item.SubItems.Item(1).Text = CResourceUtility.getResource("EditMode_Registered")
                            m_CardIDList(item.Index) = cardID
                            m_CardTypeList(item.Index) = m_CardType
                            Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                            If ltvUser.Items.Count > selectedIndex + 1 Then
                                ltvUser.Items.Item(selectedIndex).Selected = False
                                ltvUser.Items.Item(selectedIndex + 1).Selected = True
                            End If
                        Else
                            If (m_MultiplePlugin.ReadResult = CMultipleCardPlugin.ReadResultEnum.CardDetectError) Then
                                MessageBox.Show(CResourceUtility.getResource("Message_LoadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        End If
                    Else
                        ' On the fallback path, CardType2 controls only WithNFC. WithTypeA is not
                        ' assigned here.
                        m_ICPlugin.CardType = CARD_TYPEA
                        If CARD_ANDROID.Equals(CardType2) Then
                            m_ICPlugin.WithNFC = True
                        Else
                            m_ICPlugin.WithNFC = False
                        End If
                        If (m_ICPlugin.ShowDialog(Me)) Then
                            cardID = m_ICPlugin.CardID
                            readCardType = m_ICPlugin.CardType
                            If (cardCheck(cardID) = False) Then
                                MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                            item.SubItems.Item(1).Text = cardID
                            m_CardIDList(item.Index) = cardID
                            m_CardTypeList(item.Index) = readCardType
                            Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                            If ltvUser.Items.Count > selectedIndex + 1 Then
                                ltvUser.Items.Item(selectedIndex).Selected = False
                                ltvUser.Items.Item(selectedIndex + 1).Selected = True
                            End If
                        Else
                            MessageBox.Show(m_ICPlugin.ResultMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                Case CARD_HID
                    ' HID has no settings to pass. Its row shows the registered text, and the
                    ' stored type is m_CardType.
                    If m_HIDPlugin.ShowDialog(Me) Then
                        cardID = m_HIDPlugin.CardID
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        item.SubItems.Item(1).Text = CResourceUtility.getResource("EditMode_Registered")
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = m_CardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        If (m_HIDPlugin.ReadResult = CHIDCardPlugin.ReadResultEnum.CardDetectError) Then
                            MessageBox.Show(CResourceUtility.getResource("Message_LoadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                ' FCF Campus keeps the raw ID only when the plugin reports a TypeA card with
                ' WithTypeA on, or an Android card with WithNFC on. Any other read is converted by
                ' GetCampusCardDataDAFormat before the duplicate check.
                Case CARD_FCFCAMPUS
                    m_FCFCPlugin.CardType = m_CardType
                    If CARD_TYPEA.Equals(CardType2) Then
                        m_FCFCPlugin.WithTypeA = True
                    Else
                        m_FCFCPlugin.WithTypeA = False
                    End If
                    If CARD_ANDROID.Equals(CardType2) Then
                        m_FCFCPlugin.WithNFC = True
                    Else
                        m_FCFCPlugin.WithNFC = False
                    End If
                    If (m_FCFCPlugin.ShowDialog(Me)) Then
                        If m_FCFCPlugin.WithTypeA AndAlso CARD_TYPEA.Equals(m_FCFCPlugin.CardType) Then
                            cardID = m_FCFCPlugin.CardID
                        ElseIf m_FCFCPlugin.WithNFC AndAlso CARD_ANDROID.Equals(m_FCFCPlugin.CardType) Then
                            cardID = m_FCFCPlugin.CardID
                        Else
                            cardID = CFcfCampusCardPlugin.GetCampusCardDataDAFormat(m_FCFCPlugin.CardID)
                        End If
                        readCardType = m_FCFCPlugin.CardType
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        ' The list shows only the first 32 characters from getCardUserID, while
                        ' the collection keeps the full ID.
                        item.SubItems.Item(1).Text = getCardUserID(cardID)
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = readCardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        MessageBox.Show(m_FCFCPlugin.ResultMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                '<<<<<001580<<<<<
                Case CARD_FCFGENERAL
                    ' FCF General follows the FCF Campus steps, using GetGeneralCardDataDAFormat
                    ' for the conversion.
                    m_FCFGPlugin.CardType = m_CardType
                    If CARD_TYPEA.Equals(CardType2) Then
                        m_FCFGPlugin.WithTypeA = True
                    Else
                        m_FCFGPlugin.WithTypeA = False
                    End If
                    If CARD_ANDROID.Equals(CardType2) Then
                        m_FCFGPlugin.WithNFC = True
                    Else
                        m_FCFGPlugin.WithNFC = False
                    End If
                    If (m_FCFGPlugin.ShowDialog(Me)) Then
                        If m_FCFGPlugin.WithTypeA AndAlso CARD_TYPEA.Equals(m_FCFGPlugin.CardType) Then
                            cardID = m_FCFGPlugin.CardID
                        ElseIf m_FCFGPlugin.WithNFC AndAlso CARD_ANDROID.Equals(m_FCFGPlugin.CardType) Then
                            cardID = m_FCFGPlugin.CardID
                        Else
                            cardID = CFcfGenericCardPlugin.GetGeneralCardDataDAFormat(m_FCFGPlugin.CardID)
                        End If
                        readCardType = m_FCFGPlugin.CardType
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        item.SubItems.Item(1).Text = getCardUserID(cardID)
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = readCardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        MessageBox.Show(m_FCFGPlugin.ResultMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                '>>>>>001580>>>>>
                Case CARD_SSFC
                    ' The Ssfc plugin is not given a CardType before the dialog; only the two
                    ' flags are set. Its reported CardType is still read afterwards.
                    If CARD_TYPEA.Equals(CardType2) Then
                        m_SSFCPlugin.WithTypeA = True
                    Else
                        m_SSFCPlugin.WithTypeA = False
                    End If

                    If CARD_ANDROID.Equals(CardType2) Then
                        m_SSFCPlugin.WithNFC = True
                    Else
                        m_SSFCPlugin.WithNFC = False
                    End If
                    If (m_SSFCPlugin.ShowDialog(Me)) Then
                        If m_SSFCPlugin.WithTypeA AndAlso CARD_TYPEA.Equals(m_SSFCPlugin.CardType) Then
                            cardID = m_SSFCPlugin.CardID
                        ElseIf m_SSFCPlugin.WithNFC AndAlso CARD_ANDROID.Equals(m_SSFCPlugin.CardType) Then
                            cardID = m_SSFCPlugin.CardID
                        Else
                            ' Non-TypeA, non-NFC Ssfc reads are converted to DA format, and
                            ' cardCheck then compares only their first 32 characters.
                            cardID = CSsfcCard.GetSsfcCardDataDAFormat(m_SSFCPlugin.CardID)
                        End If
                        readCardType = m_SSFCPlugin.CardType
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        item.SubItems.Item(1).Text = getCardUserID(cardID)
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = readCardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        MessageBox.Show(m_SSFCPlugin.ResultMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Case CARD_FELICAPRIVATE
                    m_PrivatePlugin.CardType = m_CardType
                    ' The private-area plugin needs both the card type and the caller's
                    ' PrivateCardSetting before its dialog opens.
                    m_PrivatePlugin.PrivateSetting = m_PrivateCardSetting
                    If CARD_TYPEA.Equals(CardType2) Then
                        m_PrivatePlugin.WithTypeA = True
                    Else
                        m_PrivatePlugin.WithTypeA = False
                    End If
                    If CARD_ANDROID.Equals(CardType2) Then
                        m_PrivatePlugin.WithNFC = True
                    Else
                        m_PrivatePlugin.WithNFC = False
                    End If
                    If (m_PrivatePlugin.ShowDialog(Me)) Then
                        cardID = m_PrivatePlugin.CardID
                        readCardType = m_PrivatePlugin.CardType
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        item.SubItems.Item(1).Text = cardID
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = readCardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        MessageBox.Show(m_PrivatePlugin.ResultMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Case CARD_HIDICLASS
                    ' The ID length string is copied on every read, so a change to
                    ' HIDiClassIdLength takes effect at the next read.
                    m_HIDiClassPlugin.IdLength = m_HIDiClassIdLength
                    If m_HIDiClassPlugin.ShowDialog(Me) Then
                        cardID = m_HIDiClassPlugin.CardID
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        item.SubItems.Item(1).Text = CResourceUtility.getResource("EditMode_Registered")
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = m_CardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        If (m_HIDiClassPlugin.ReadResult = CHIDiClassCardPlugin.ReadResultEnum.CardDetectError) Then
                            MessageBox.Show(CResourceUtility.getResource("Message_LoadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                Case CARD_MIFAREPID
                    ' The block number, key number and both keys are set on every read, so the
                    ' Mifare PID plugin always uses the current property values.
                    m_MifarePidPlugin.BlockNo = m_MifareBlockNo
                    m_MifarePidPlugin.KeyNo = m_MifareKeyNo
                    m_MifarePidPlugin.MifareKey1 = m_MifareKey1
                    m_MifarePidPlugin.MifareKey2 = m_MifareKey2
                    If m_MifarePidPlugin.ShowDialog(Me) Then
                        cardID = m_MifarePidPlugin.CardID
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        item.SubItems.Item(1).Text = CResourceUtility.getResource("EditMode_Registered")
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = m_CardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        If (m_MifarePidPlugin.ReadResult = CPidCardSuper.ReadResultEnum.CardDetectError) Then
                            MessageBox.Show(CResourceUtility.getResource("Message_LoadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                Case CARD_ANDROID
                    ' When CardType2 is TypeA, both WithTypeA and WithNFC are set True. Otherwise
                    ' only WithTypeA is set to False, and WithNFC keeps its previous value.
                    m_ICPlugin.CardType = CARD_ANDROID
                    If CARD_TYPEA.Equals(CardType2) Then
                        m_ICPlugin.WithTypeA = True
                        m_ICPlugin.WithNFC = True
                    Else
                        m_ICPlugin.WithTypeA = False
                    End If
                    If (m_ICPlugin.ShowDialog(Me)) Then
                        cardID = m_ICPlugin.CardID
                        readCardType = m_ICPlugin.CardType
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        item.SubItems.Item(1).Text = cardID
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = readCardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        MessageBox.Show(m_ICPlugin.ResultMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Case CARD_LEGICPID
                    ' The Legic PID plugin reads with the caller's IdStamp and PidLength, unlike
                    ' the Legic UID path on TypeA.
                    m_LegicPidPlugin.IdStamp = m_LegicIdStamp
                    m_LegicPidPlugin.PidLength = m_LegicPidLength
                    If m_LegicPidPlugin.ShowDialog(Me) Then
                        cardID = m_LegicPidPlugin.CardID
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        item.SubItems.Item(1).Text = CResourceUtility.getResource("EditMode_Registered")
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = m_CardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        If (m_LegicPidPlugin.ReadResult = CPidCardSuper.ReadResultEnum.CardDetectError) Then
                            MessageBox.Show(CResourceUtility.getResource("Message_LoadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                Case CARD_MULTIPLE, CARD_EXTRACARDTYPE_143
                    ' Both CardType values send ExtraCardType_143 to the plugin, while the row
                    ' stores m_CardType. A Multiple form therefore stores "Multiple" as the row's
                    ' type.
                    m_MultiplePlugin.CardType = CARD_EXTRACARDTYPE_143.ToString
                    If (m_MultiplePlugin.ShowDialog(Me)) Then
                        cardID = m_MultiplePlugin.CardID
                        If (cardCheck(cardID) = False) Then
                            MessageBox.Show(CResourceUtility.getResource("CARD_ID_EXIST"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                        ' This branch shows the raw ID. updateListView falls to Case Else for
                        ' these types and shows the raw ID too.
                        item.SubItems.Item(1).Text = cardID
                        m_CardIDList(item.Index) = cardID
                        m_CardTypeList(item.Index) = m_CardType
                        Dim selectedIndex As Integer = ltvUser.SelectedIndices.Item(0)
                        If ltvUser.Items.Count > selectedIndex + 1 Then
                            ltvUser.Items.Item(selectedIndex).Selected = False
                            ltvUser.Items.Item(selectedIndex + 1).Selected = True
                        End If
                    Else
                        If (m_MultiplePlugin.ReadResult = CMultipleCardPlugin.ReadResultEnum.CardDetectError) Then
                            MessageBox.Show(CResourceUtility.getResource("Message_LoadError"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
            End Select

        Catch ex As Exception

        Finally
            'DO NOT DELETE! This will fix some crash issues after scanning a FeliCa card.
            arithmeticExceptionAvoid()
        End Try
        ' These lines are skipped when a duplicate is refused, because Exit Sub inside the Try leaves
        ' after the Finally block runs.
        updateButtonEnable()
        ' After a completed or failed read, focus returns to the read button.
        btnReadCardID_Acs.Focus()
    End Sub
#End Region


    ''' <summary>
    ''' 「OKボタン」押下時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' OK only closes the form. The edits were already written into the collections during each
        ' read or clear.
        Me.Close()
    End Sub

    ''' <summary>
    ''' 「キャンセルボタン」押下時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Answering No sets DialogResult back to None, which keeps a modal form open even if the
        ' button had already set a result.
        If (MessageBox.Show(CResourceUtility.getResource("CONFIRM_CANCEL"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No) Then
            Me.DialogResult = DialogResult.None
            Return
        End If
        ' Cancel reports the Cancel result, but it does not undo row edits already written into
        ' the caller's collections.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' 一覧ダブルクリック時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ltvUser_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ltvUser.DoubleClick
        ' A double click reads into whichever row the click selected.
        ReadCardID()

    End Sub

    Private Sub btnClear_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear_Acs.Click
        ' Clear needs a selected row and a Yes answer. updateButtonEnable also keeps the button
        ' disabled for rows whose text is empty.
        If ltvUser.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        If MessageBox.Show(CResourceUtility.getResource("ICCARD_DATA_CLEAR_ASK"), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        Dim item As ListViewItem = ltvUser.SelectedItems.Item(0)
        ' The ID and type are blanked at the row's index instead of removed, so the collections
        ' stay aligned with the list rows.
        m_CardIDList(item.Index) = ""
        m_CardTypeList(item.Index) = ""
        ' Empty column text is what updateButtonEnable tests, so the Clear button turns off for
        ' this row.
        item.SubItems.Item(1).Text = ""
        updateButtonEnable()
    End Sub


#End Region



#Region "メソッド"


    ''' <summary>
    ''' 全てのカードプラグイン有無を返します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>True :全てのカードプラグインが存在する
    ''' False:全てのカードプラグインが存在しない</remarks>
#Region "IsInstalled"
    Public ReadOnly Property IsInstalled() As Boolean
        Get
            ' The IC plugin is created on demand so that this can be called before the form loads.
            ' Only the IC plugin is checked. Load later replaces m_ICPlugin with a new instance
            ' for FeliCa, TypeA and Android.
            If m_ICPlugin Is Nothing Then
                m_ICPlugin = New CICCardPlugin
            End If

            Return m_ICPlugin.IsInstalled()

        End Get


    End Property
#End Region

#End Region


    Private Sub FSerialRead_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Load creates plugins before filling the list, because updateListView's TypeA display
        ' asks m_MultiplePlugin whether it is installed.
        CResourceUtility.SetResource(Me, ToolTip1)
        ' Each case creates the plugins its ReadCardID branch uses. TypeA also needs the multiple
        ' plugin, for both reading and display.
        Select Case m_CardType
            Case CARD_FELICA
                m_ICPlugin = New CICCardPlugin()
                m_MifareUidPlugin = New CMifarePidCardPlugin()
                m_LegicUidPlugin = New CLegicPidCardPlugin()
            Case CARD_TYPEA
                m_ICPlugin = New CICCardPlugin()
                m_MifareUidPlugin = New CMifarePidCardPlugin()
                m_LegicUidPlugin = New CLegicPidCardPlugin()
                m_MultiplePlugin = New CMultipleCardPlugin()
            Case CARD_HID
                m_HIDPlugin = New CHIDCardPlugin()
            Case CARD_FCFCAMPUS
                m_FCFCPlugin = New CFcfCampusCardPlugin()
            '<<<<<001580<<<<<
            Case CARD_FCFGENERAL
                m_FCFGPlugin = New CFcfGenericCardPlugin()
            '>>>>>001580>>>>>
            Case CARD_SSFC
                m_SSFCPlugin = New CSsfcCard()
            Case CARD_FELICAPRIVATE
                m_PrivatePlugin = New CFelicaPrivateCardPlugin()
            Case CARD_HIDICLASS
                m_HIDiClassPlugin = New CHIDiClassCardPlugin()
            Case CARD_MIFAREPID
                m_MifarePidPlugin = New CMifarePidCardPlugin()
            Case CARD_LEGICPID
                m_LegicPidPlugin = New CLegicPidCardPlugin()
            Case CARD_MULTIPLE, CARD_EXTRACARDTYPE_143
                m_MultiplePlugin = New CMultipleCardPlugin()
            Case CARD_ANDROID
                m_ICPlugin = New CICCardPlugin()
            Case Else
        End Select
        'For DPI
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        ' The link area spans the whole label text, so a click anywhere on it opens help.
        Me.lnkHelp.LinkArea = New System.Windows.Forms.LinkArea(0, Me.lnkHelp.Text.Length)
        ' The columns must exist before updateListView adds rows with subitems. updateButtonEnable
        ' runs last, after the first row has been selected.
        initListView()
        updateListView()
        updateButtonEnable()
    End Sub

    Private Sub initListView()
        ' Details view with single full-row selection makes SelectedItems(0) the one row that
        ' ReadCardID and Clear act on.
        ltvUser.View = View.Details
        ltvUser.MultiSelect = False
        ltvUser.GridLines = True
        ltvUser.CheckBoxes = False
        ltvUser.HideSelection = False
        ltvUser.FullRowSelect = True
        ltvUser.HoverSelection = False
        ltvUser.HeaderStyle = ColumnHeaderStyle.Nonclickable
        ltvUser.Columns.Add(CResourceUtility.getResource("USER_NAME"), 240, HorizontalAlignment.Left)
        ' The second column fills the rest of the list's width after the 240-pixel first column
        ' and a 20-pixel margin. For example, a width of 600 gives 340.
        ltvUser.Columns.Add(CResourceUtility.getResource("ICCARD_INFO"), ltvUser.Width - 240 - 20, HorizontalAlignment.Left)
    End Sub

    Private Sub updateListView()
        ' Rows are built only when AuthNoList, UserNameList and CardIDList have equal counts. For
        ' example, 3 names, 3 auth numbers and 2 card IDs build no rows, and the list stays empty.
        If (m_AuthNoList.Count = m_UserNameList.Count) Then
            If (m_UserNameList.Count <> m_CardIDList.Count()) Then
                Exit Sub
            End If
            ' Clearing first means repeated calls do not duplicate rows.
            ltvUser.Items.Clear()
            Dim item As ListViewItem
            For i As Integer = 0 To m_AuthNoList.Count - 1

                ' Row i's text is user name i, which keeps item.Index equal to the collection
                ' index.
                item = ltvUser.Items.Add(m_UserNameList.Item(i))
                ' The display rules must match those in ReadCardID: HID, HidIClass, MifarePid,
                ' LegicPid and TypeA read by the multiple-card plugin show registered text, and
                ' FCF and Ssfc show the first 32 characters.
                If (m_CardIDList.Item(i).Length > 0) Then
                    ' Each card ID entry must be a string, not Nothing, since its Length is read.
                    Select Case m_CardType
                        Case CARD_HID, CARD_HIDICLASS, CARD_MIFAREPID, CARD_LEGICPID
                            item.SubItems.Add(CResourceUtility.getResource("EditMode_Registered"))
                        Case CARD_TYPEA
                            ' This is the same priority as ReadCardID: rows show the registered
                            ' text only when neither UID mode is chosen and the multiple plugin is
                            ' installed.
                            If (Not m_TypeAPluginMode.Equals(CARD_MIFARE)) AndAlso (Not m_TypeAPluginMode.Equals("Legic")) AndAlso m_MultiplePlugin.IsInstalled() Then
                                item.SubItems.Add(CResourceUtility.getResource("EditMode_Registered"))
                            Else
                                item.SubItems.Add(m_CardIDList.Item(i))
                            End If
                        Case CARD_FCFCAMPUS, CARD_FCFGENERAL, CARD_SSFC
                            ' FCF and Ssfc rows show at most the first 32 characters of the stored
                            ' ID.
                            item.SubItems.Add(getCardUserID(m_CardIDList.Item(i)))
                        Case Else
                            item.SubItems.Add(m_CardIDList.Item(i))
                    End Select
                Else
                    ' An empty ID still adds an empty subitem, so every row has a column 1 for
                    ' ReadCardID and updateButtonEnable to read.
                    item.SubItems.Add(m_CardIDList(i))
                End If
            Next
            If (ltvUser.Items.Count > 0) Then
                ' Selecting the first row lets a read or clear proceed without a click. Load calls
                ' updateButtonEnable straight after this.
                ltvUser.Items.Item(0).Selected = True
            End If
        End If
    End Sub

    Private Sub arithmeticExceptionAvoid()
        ' The control word is rewritten with the fixed value and mask shown, once per ReadCardID
        ' call, after the reader dialog has closed.
        _controlfp(&H1F, &HFFFFF)
    End Sub

#Region "SetHelpProvider"
    ''' <summary>
    ''' Call this once. An empty HelpNamespace gets the default help file under the folder, and a
    ''' set one has the folder prefixed, so a second call would prefix it again.
    ''' </summary>
    Public Sub SetHelpProvider(ByVal sHelpFolderPath As String)
        With Me.HelpProvider1
            If .HelpNamespace = "" Then
                .HelpNamespace = sHelpFolderPath + "\\AdminToolHelp.chm"
            Else
                .HelpNamespace = sHelpFolderPath + "\" + .HelpNamespace
            End If

            ' The Topic navigator is what DoShowHelp passes to ShowHelp along with the form's
            ' keyword.
            .SetHelpNavigator(Me, HelpNavigator.Topic)
        End With
    End Sub
#End Region

#Region "Help処理"

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        '画面別のヘルプを表示
        DoShowHelp(Me, Me.HelpProvider1)
    End Sub

    ''' <summary>
    ''' Shows help only when the form has a keyword set on the provider, opening the provider's file
    ''' with the form's navigator and keyword. A new Control is passed as the parent.
    ''' </summary>
    Public Shared Sub DoShowHelp(ByVal objFrm As System.Windows.Forms.Form, _
    ByVal objHelpProvider As System.Windows.Forms.HelpProvider)
        Dim strHelpKeyword As String
        '   必ずキーワードをセットする。(ヘルプボタン押下からのため)

        strHelpKeyword = objHelpProvider.GetHelpKeyword(objFrm)
        ' An empty keyword shows nothing.
        If strHelpKeyword <> "" Then
            System.Windows.Forms.Help.ShowHelp(New System.Windows.Forms.Control(), objHelpProvider.HelpNamespace, _
            objHelpProvider.GetHelpNavigator(objFrm), _
            objHelpProvider.GetHelpKeyword(objFrm))
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Clear is enabled only when a row is selected and its column-1 text is not empty. For
    ''' example, a blank row or no selection disables it.
    ''' </summary>
    Private Sub updateButtonEnable()
        Dim enable As Boolean = True
        If ltvUser.SelectedItems.Count = 0 Then
            enable = False
        Else
            Dim item As ListViewItem = ltvUser.SelectedItems.Item(0)
            If String.Empty.Equals(item.SubItems.Item(1).Text) Then
                enable = False
            End If
        End If
        Me.btnClear_Acs.Enabled = enable
    End Sub

    Private Sub ltvUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvUser.KeyUp
        ' Keyboard navigation changes the selection, so the Clear button state is recomputed on
        ' key release.
        updateButtonEnable()
    End Sub

    Private Sub ltvUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvUser.MouseUp
        ' A mouse selection changes the row, so the Clear button state is recomputed on mouse
        ' release.
        updateButtonEnable()
    End Sub

    ''' <summary>
    ''' Returns False when any row, including the selected one, already holds the ID. Reading the
    ''' same card into its own row is therefore refused too. For FCF and Ssfc only the first 32
    ''' characters are compared, so two IDs equal up to character 32 count as duplicates.
    ''' </summary>
    Private Function cardCheck(ByVal cardID As String) As Boolean
        If m_CardType = CARD_FCFCAMPUS OrElse m_CardType = CARD_FCFGENERAL OrElse m_CardType = CARD_SSFC Then
            For i As Integer = 0 To m_CardIDList.Count - 1 Step 1
                If getCardUserID(m_CardIDList(i)) = getCardUserID(cardID) Then
                    Return False
                End If
            Next
        Else
            ' Other card types need an exact, whole-string match.
            If m_CardIDList.Contains(cardID) Then
                Return False
            End If
        End If
        Return True
    End Function

    Private Function getCardUserID(ByVal origialData As String) As String
        ' Nothing and empty both give "", so blank rows compare equal only to an empty read.
        If origialData Is Nothing OrElse "".Equals(origialData) Then
            Return ""
        End If
        ' Strings under 32 characters are returned whole. For example, a 20-character ID is
        ' unchanged, while a 40-character ID gives its first 32 characters.
        If origialData.Length < 32 Then
            Return origialData
        End If
        Dim str As String = origialData.Substring(0, 32)
        Return str
    End Function

End Class
End Namespace
