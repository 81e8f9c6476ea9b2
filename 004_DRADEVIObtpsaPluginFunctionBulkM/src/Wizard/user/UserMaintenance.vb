' Shows the users picked for bulk maintenance in a list and lets the operator edit, add, copy-add,
' import from a file, import IC card data, delete and undo them before the wizard moves on.
' LoadData reads the shared maintenance data, device lists and Next button from the parent
' IWizardMain form, and it must run before any other member because nearly all of them read those
' fields. The maintenance device keeps several per-user lists side by side: the DeviceData and
' DeviceDataB02 user collections, the target device and relation lists, DataSelected and DataSync.
' Every add path in this class appends one entry to each of these lists, so a single data index
' addresses them all. Each list row stores that data index in Tag, and after every change the row
' is redrawn and updateEnableButton works out again which buttons, context menu items and the Next
' button may be used.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Admin
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user.editor

Namespace Wizard.user
''' <summary>
''' The page is hosted by a form that implements IWizardMain. LoadData casts ParentForm to that
''' interface, so the control must sit on such a form before LoadData is called.
''' </summary>
Public Class UserMaintenance
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

    ''' <summary>
    ''' Working data shared with the parent form: user collections, per-user target device lists and
    ''' the DataSelected and DataSync flags, all addressed by the same data index.
    ''' </summary>
    Private m_MaintenanceDevice As DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData.CMaintenanceDevice
    ''' <summary>
    ''' Management entries for the devices in the run. SetCanUseLatin reads their OpenAPI version
    ''' lists, and the edit dialogs receive lists built from them.
    ''' </summary>
    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
    ''' <summary>
    ''' Devices taking part in the maintenance. Its count feeds the label text, the digit and
    ''' function-limit classification and each dialog's MaintenanceDeviceCount.
    ''' </summary>
    Private m_DeviceList As CDeviceList
    ''' <summary>
    ''' Template file handed to FSelectTemplate when a new user or an imported batch is given
    ''' default values.
    ''' </summary>
    Private m_TemplateFileName As String
    ''' <summary>
    ''' The parent form's Next button, switched on or off at the end of updateEnableButton.
    ''' </summary>
    Private myNextButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Set by updateAuthDeviceEnable when a device uses biometric authentication with a device type
    ''' other than "Au102". It is passed to every user edit dialog.
    ''' </summary>
    Private m_EnableBio As Boolean = False
    ''' <summary>
    ''' Set by updateAuthDeviceEnable when a biometric device reports the type "Au102". It is passed
    ''' to every user edit dialog.
    ''' </summary>
    Private m_EnableBio2 As Boolean = False
    ''' <summary>
    ''' Set when any device reports IsCard. It decides whether btnImportICCard_Click does anything
    ''' and is passed to the user edit dialogs.
    ''' </summary>
    Private m_EnableICCard As Boolean = False
    Private m_ChkCardIdList As New System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' Format string for lblListCount: {0} takes the device count and {1} the number of listed
    ''' rows.
    ''' </summary>
    Private listCountLable As String = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Count_Device_Per_Item")
    ''' <summary>
    ''' The tab the user edit dialog showed last. It is read back when ShowEditMode or
    ''' showAppendModeEdit closes its dialog, so the next dialog opens on the same tab.
    ''' </summary>
    Private m_UserEditTabIndex As Integer = 0
    ''' <summary>
    ''' Validator built in LoadData. It is shared with the edit dialogs and used by CheckValid on
    ''' imported users.
    ''' </summary>
    Private m_ValidateObject As DataCheck.CValidator
    ''' <summary>
    ''' Help namespace and keyword from the parent form. Every dialog opened here gets the
    ''' namespace, and FEditMultiData also gets the keyword.
    ''' </summary>
    Private m_HelpNamespace As String
    Private m_HelpKeyword As String
    ''' <summary>
    ''' Card reader option strings, handed unchanged to FUserEdit in ShowEditMode. They start empty.
    ''' </summary>
    Private m_MifarePidBlockNo As String = String.Empty
    Private m_MifarePidKeyNo As String = String.Empty
    Private m_MifarePidMifareKey1 As String = String.Empty
    Private m_MifarePidMifareKey2 As String = String.Empty
    Private m_LegicPidLength As String = String.Empty
    Private m_LegicPidIdStamp As String = String.Empty
    Private m_HidiClassIdLength As String = String.Empty
    Private m_FelicaPrivateSetting As String = String.Empty
    Private m_AppOption As CAppOption

    ''' <summary>
    ''' State image indexes into ImageList1, one per edit status. The same status-to-image mapping
    ''' is repeated in showUserList, updateList and both appendList overloads, so a change has to be
    ''' made in all of these places.
    ''' </summary>
    Private Const IMG_INDEX_NOEDIT As Integer = 0
    Private Const IMG_INDEX_APPEND As Integer = 1
    Private Const IMG_INDEX_EDITED As Integer = 2
    Private Const IMG_INDEX_DELETE As Integer = 3
    Private Const IMG_INDEX_ERROR As Integer = 4
    ''' <summary>
    ''' Localized status texts for the first column, picked by the same Select Case as the image
    ''' indexes.
    ''' </summary>
    Private m_strEditStatus_NOEDIT As String = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_NO_EDIT")
    Private m_strEditStatus_APPEND As String = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_APPEND")
    Private m_strEditStatus_DELETE As String = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_DELETE")
    Private m_strEditStatus_MODIFY As String = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_MODIFY")
    Private m_strEditStatus_ERROR As String = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_ERROR")

    ''' <summary>
    ''' Declared to satisfy IWizardPanel.
    ''' </summary>
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    ''' <summary>
    ''' Classification of the devices by 8-digit support, set by SetCanEightDigits and passed to
    ''' every user edit dialog.
    ''' </summary>
    Private m_DigitsStatus As CUtil.e_DigitsStatus
    ''' <summary>
    ''' Whether all, some or none of the management entries report OpenAPI version 4 or later, as
    ''' set by SetCanUseLatin.
    ''' </summary>
    Private m_CanUseLatin As CUtil.e_LatinStatus
    ''' <summary>
    ''' Comma-separated registered names of the devices that SetCanUseLatin found below version 4.
    ''' It is empty when every device qualifies.
    ''' </summary>
    Private m_NotSuppoteDevLst As String = String.Empty
    ''' <summary>
    ''' Function-limit style (Type1, Type2 or Mixed), worked out by updateAuthFuncitonStyle from
    ''' each device's ThreeWayFunctionSetting.
    ''' </summary>
    Private m_FuctionLimitStyle As CUtil.FunctinLimitTypeEnum

    '----------------------------------------------------------
    'Control constructor 
    '----------------------------------------------------------
    Sub New()
        InitializeComponent()

        'change Font
        DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common.CUtil.InitFont(Me.Controls)
    End Sub

    ''' <summary>
    ''' Sets up a details view with four fixed columns whose positions other methods rely on: 0 is
    ''' the edit status, 1 the user name, 2 the target device count and 3 the sync marker.
    ''' updateList writes SubItems(1) and SubItems(3) by position, so reordering the columns here
    ''' breaks it.
    ''' </summary>
    Private Sub initListView()
        ltvDeviceList.View = View.Details
        ltvDeviceList.MultiSelect = True
        ltvDeviceList.GridLines = True
        ltvDeviceList.CheckBoxes = False
        ' Selected rows stay highlighted when the list loses focus, for example while one of the
        ' dialogs is open.
        ltvDeviceList.HideSelection = False
        ltvDeviceList.FullRowSelect = True
        ltvDeviceList.HoverSelection = False
        ' Clicking a header does nothing, so rows stay in the order they were added.
        ltvDeviceList.HeaderStyle = ColumnHeaderStyle.Nonclickable
        ltvDeviceList.Columns.Clear()
        ltvDeviceList.Columns.Add(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Column_EditStatus"), 80, System.Windows.Forms.HorizontalAlignment.Left)
        ltvDeviceList.Columns.Add(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Column_UserName"), 120, System.Windows.Forms.HorizontalAlignment.Left)
        ltvDeviceList.Columns.Add(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Column_EntryDeviceCount"), 80, System.Windows.Forms.HorizontalAlignment.Right)
        ltvDeviceList.Columns.Add(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Column_AddAll"), 100, System.Windows.Forms.HorizontalAlignment.Center)
        ' State images come from ImageList1 and are picked with the IMG_INDEX constants.
        ltvDeviceList.StateImageList = ImageList1
    End Sub

    ''' <summary>
    ''' Entry point the wizard calls when this page is shown. The order matters. The shared fields
    ''' must be read from the parent before the validator, the Latin check and the digit
    ''' classification run. The list view columns must exist before showUserList adds rows, and
    ''' updateEnableButton needs both the rows and myNextButton.
    ''' </summary>
    Public Sub LoadData() Implements IWizardPanel.LoadData
        DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.SetResource(Me, ToolTip1, Nothing)

        ' The context menu items are named before SetResourceContext is called on ctmDataEdit, so
        ' that call sees these names.
        ctmEdit.Name = "ctmEdit"
        ctmDelete.Name = "ctmDelete"
        ctmAppend.Name = "ctmAppend"
        ctmAppendFromCopy.Name = "ctmAppendFromCopy"
        ctmUndo.Name = "ctmUndo"
        ctmFileImport.Name = "ctmFileImport"
        ctmImportICCard.Name = "ctmImportICCard"
        DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.SetResourceContext(Me, ctmDataEdit)

        'Enabled Backバックボタン設定
        DirectCast(ParentForm, IWizardMain).WizrardBackButton.Enabled = True

        ' All shared state comes from the parent form. If ParentForm does not implement
        ' IWizardMain, these DirectCast calls throw InvalidCastException.
        m_MaintenanceDevice = DirectCast(ParentForm, IWizardMain).MaintenanceDevice
        m_DeviceManagementInfoCollection = DirectCast(ParentForm, IWizardMain).DeviceManagementInfoCollection
        m_DeviceList = DirectCast(ParentForm, IWizardMain).DeviceList
        m_TemplateFileName = DirectCast(ParentForm, IWizardMain).TemplateFileName
        myNextButton = DirectCast(ParentForm, IWizardMain).WizrardNextButton
        m_HelpNamespace = DirectCast(ParentForm, IWizardMain).HelpName
        m_HelpKeyword = DirectCast(ParentForm, IWizardMain).HelpKeyword

        Dim sApplicationsDirectory As String
        Dim sApplicationsWsdl As String
        ' Builds the path of the WSDL that defines the AuthUserSetting fields, inside a folder
        ' under the per-user local application data folder. CValidator is created from that file,
        ' and Init is called before any DoCheck.
        sApplicationsDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        sApplicationsDirectory &= "\SYVOZA JALNEVO\PSDA"
        sApplicationsWsdl = sApplicationsDirectory & "\Systemdata\Data\Define\Bulkmaintenance\WSDL\SetUserAuthSetting.wsdl"
        m_ValidateObject = New DataCheck.CValidator(sApplicationsWsdl, "AuthUserSetting", DataCheck.CDefineUser.GetDefineKeyList)
        m_ValidateObject.Init()
        ' Both classifications read fields assigned just above: SetCanUseLatin needs
        ' m_DeviceManagementInfoCollection and SetCanEightDigits needs m_DeviceList. Their results
        ' are only passed on to the edit dialogs.
        SetCanUseLatin()
        SetCanEightDigits()

        ' The application option object is handed to each FUserEdit this page opens.
        m_AppOption = DirectCast(ParentForm, IWizardMain).AppOption

        ' IC Card AuthInfo
        updateAuthDeviceEnable()

        ' The columns and the state image list must be in place before any row is added.
        initListView()

        showUserList()
        ' Runs after the list is filled and the first row is selected, so the action buttons and
        ' Next reflect the starting data.
        updateEnableButton()

    End Sub

    ' IC Card AuthInfo
    Private Sub updateAuthDeviceEnable()
        ' Scans every device and only ever sets the three flags to True. One matching device is
        ' enough, and a later LoadData never clears a flag that was set before.
        For Each dev As CDevice In CType(m_DeviceList, IEnumerable)
            Dim AuthType As CAuthDeviceSetting.AuthDataTypeEnum = dev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
            ' A biometric device whose BiometricAuthDeviceType equals "Au102" (a case-sensitive
            ' comparison) sets m_EnableBio2, and any other biometric type sets m_EnableBio. For
            ' example, one device of each kind sets both flags.
            If AuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                If dev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.Equals("Au102") Then
                    m_EnableBio2 = True
                Else
                    m_EnableBio = True
                End If
            End If
            ' IsCard is checked apart from the auth type, so one device can turn on both biometric
            ' and IC card handling.
            If dev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard Then
                m_EnableICCard = True
            End If
            Dim strAuthType2 As CAuthDeviceSetting.AuthDataTypeEnum = dev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType2
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list. A row is made for each user whose DataSelected flag is set, and its
    ''' Tag holds the user's index in the collection, so later handlers find the data even after
    ''' rows are added or removed. Rows are gathered in an ArrayList and added with one AddRange.
    ''' </summary>
    Private Sub showUserList()
        Dim itemList As New System.Collections.ArrayList()
        Dim idx As Integer
        Dim oItem As ListViewItem
        Dim idxList As Integer = 0
        Dim userInfo As CUserInfo

        ' Clearing first means calling this again replaces the rows instead of adding duplicates.
        ltvDeviceList.Items.Clear()

        '----------------------------------------------
        '出力対象のユーザー情報の一覧表示
        '----------------------------------------------
        For idx = idxList To m_MaintenanceDevice.DeviceData.Authentication.UserCollection.Count - 1

            userInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(idx)

            ' Users with DataSelected False stay in the data but get no row, so row positions and
            ' data indexes can differ. For example, if only users 0 and 2 are selected, row 1 has
            ' Tag 2.
            If (m_MaintenanceDevice.DataSelected(idx)) Then
                '-----------------------------------------------
                '編集対象部数分ループ
                '-----------------------------------------------
                oItem = New ListViewItem("")
                'IDX番目のデータをセットする
                oItem.Tag = idx

                '-----------------------------------------------
                'ユーザー情報の編集状態を表示
                '-----------------------------------------------
                Select Case (userInfo.EditFlag)
                    ' Any EditFlag other than None, Append, Delete and Modify, such as
                    ' InvalidAppend, falls to Case Else and shows the error image and text.
                    Case CEnumDefine.EEditFlag.None
                        oItem.StateImageIndex = IMG_INDEX_NOEDIT
                        oItem.Text = m_strEditStatus_NOEDIT
                    Case CEnumDefine.EEditFlag.Append
                        oItem.StateImageIndex = IMG_INDEX_APPEND
                        oItem.Text = m_strEditStatus_APPEND
                    Case CEnumDefine.EEditFlag.Delete
                        oItem.StateImageIndex = IMG_INDEX_DELETE
                        oItem.Text = m_strEditStatus_DELETE
                    Case CEnumDefine.EEditFlag.Modify
                        oItem.StateImageIndex = IMG_INDEX_EDITED
                        oItem.Text = m_strEditStatus_MODIFY
                    Case Else
                        oItem.StateImageIndex = IMG_INDEX_ERROR
                        oItem.Text = m_strEditStatus_ERROR
                End Select

                '-----------------------------------------------
                'ユーザー名を表示
                '-----------------------------------------------
                oItem.SubItems.Add(userInfo.AuthUserSetting.UserName)
                '-----------------------------------
                'ユーザー情報の登録対象部数を表示
                '-----------------------------------
                oItem.SubItems.Add(m_MaintenanceDevice.TargetDeviceCollection(idx).Count.ToString())

                '-----------------------------------
                '複製登録対象になっているかを表示
                '-----------------------------------
                If (m_MaintenanceDevice.DataSync(idx) = True) Then
                    ' Column 3 shows the localized append text when DataSync marks the user for
                    ' copying to all devices, and a dash otherwise.
                    oItem.SubItems.Add(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_APPEND"))
                Else
                    oItem.SubItems.Add("-")
                End If
                itemList.Add(oItem)
            End If
        Next

        ' Renders the VLAN user collection with the same columns, reading DataSelected,
        ' TargetDeviceCollection and DataSync at each VLAN entry's own position and storing that
        ' position in Tag.
        For idx = 0 To m_MaintenanceDevice.DeviceData.Authentication.UserCollectionVLAN.Count - 1

            userInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollectionVLAN(idx)

            If (m_MaintenanceDevice.DataSelected(idx)) Then
                '-----------------------------------------------
                '編集対象部数分ループ
                '-----------------------------------------------
                oItem = New ListViewItem("")
                'IDX番目のデータをセットする
                oItem.Tag = idx

                '-----------------------------------------------
                'ユーザー情報の編集状態を表示
                '-----------------------------------------------
                Select Case (userInfo.EditFlag)
                    Case CEnumDefine.EEditFlag.None
                        oItem.StateImageIndex = IMG_INDEX_NOEDIT
                        oItem.Text = m_strEditStatus_NOEDIT
                    Case CEnumDefine.EEditFlag.Append
                        oItem.StateImageIndex = IMG_INDEX_APPEND
                        oItem.Text = m_strEditStatus_APPEND
                    Case CEnumDefine.EEditFlag.Delete
                        oItem.StateImageIndex = IMG_INDEX_DELETE
                        oItem.Text = m_strEditStatus_DELETE
                    Case CEnumDefine.EEditFlag.Modify
                        oItem.StateImageIndex = IMG_INDEX_EDITED
                        oItem.Text = m_strEditStatus_MODIFY
                    Case Else
                        oItem.StateImageIndex = IMG_INDEX_ERROR
                        oItem.Text = m_strEditStatus_ERROR
                End Select

                '-----------------------------------------------
                'ユーザー名を表示
                '-----------------------------------------------
                oItem.SubItems.Add(userInfo.AuthUserSetting.UserName)
                '-----------------------------------
                'ユーザー情報の登録対象部数を表示
                '-----------------------------------
                oItem.SubItems.Add(m_MaintenanceDevice.TargetDeviceCollection(idx).Count.ToString())

                '-----------------------------------
                '複製登録対象になっているかを表示
                '-----------------------------------
                If (m_MaintenanceDevice.DataSync(idx) = True) Then
                    oItem.SubItems.Add(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_APPEND"))
                Else
                    oItem.SubItems.Add("-")
                End If
                itemList.Add(oItem)
            End If
        Next

        ' With no rows, itemList.Count - 1 is -1 and VB creates an empty array, so AddRange adds
        ' nothing and the first-row selection below is skipped.
        Dim arrayItem(itemList.Count - 1) As ListViewItem
        'リスト型を配列に変換
        For idx = 0 To itemList.Count - 1
            arrayItem(idx) = CType(itemList(idx), ListViewItem)
        Next

        '配列の内容をリストビューに反映
        ltvDeviceList.Items.AddRange(arrayItem)
        ' The first row starts selected and focused, so updateEnableButton, which LoadData calls
        ' next, sees a single selection when the list is not empty.
        If ltvDeviceList.Items.Count > 0 Then
            ltvDeviceList.Items(0).Selected = True
            ltvDeviceList.Items(0).Focused = True
        End If
        ltvDeviceList.Focus()

        updateCountLabel()
    End Sub

    ''' <summary>
    ''' {0} counts devices, not users. The row count includes Delete-marked users, because their
    ''' rows stay in the list. For example, 3 devices and 5 rows give the arguments "3" and 5.
    ''' </summary>
    Private Sub updateCountLabel()
        Dim removeCount As Integer = 0

        ''"登録対象装置 {0}台, 　内容を再設定する対象台数 {1}台"
        lblListCount.Text = String.Format(listCountLable, m_DeviceList.Count.ToString(), ltvDeviceList.Items.Count)
    End Sub
    ''' <summary>
    ''' Redraws one existing row after its data changed. rowIndex is the list position and dataIndex
    ''' is the UserCollection index from that row's Tag, and both must point at the same user.
    ''' Columns 0, 1 and 3 are rewritten, while the target device count in column 2 keeps its old
    ''' text.
    ''' </summary>
    Private Sub updateList(ByVal rowIndex As Integer, ByVal dataIndex As Integer)
        Dim oItem As ListViewItem

        Dim userInfo As CUserInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex)

        oItem = ltvDeviceList.Items(rowIndex)

        '編集状態をイメージを表示
        Select Case (userInfo.EditFlag)
            Case CEnumDefine.EEditFlag.None
                oItem.StateImageIndex = IMG_INDEX_NOEDIT
                oItem.Text = m_strEditStatus_NOEDIT
            Case CEnumDefine.EEditFlag.Append
                oItem.StateImageIndex = IMG_INDEX_APPEND
                oItem.Text = m_strEditStatus_APPEND
            Case CEnumDefine.EEditFlag.Delete
                oItem.StateImageIndex = IMG_INDEX_DELETE
                oItem.Text = m_strEditStatus_DELETE
            Case CEnumDefine.EEditFlag.Modify
                oItem.StateImageIndex = IMG_INDEX_EDITED
                oItem.Text = m_strEditStatus_MODIFY
            Case Else
                oItem.StateImageIndex = IMG_INDEX_ERROR
                oItem.Text = m_strEditStatus_ERROR
        End Select

        ' SubItems(1) and SubItems(3) rely on the four-column layout from initListView and on
        ' every row being built with four cells.
        oItem.SubItems(1).Text = userInfo.AuthUserSetting.UserName

        '複製登録対象になっているかを表示
        If (m_MaintenanceDevice.DataSync(dataIndex) = True) Then
            oItem.SubItems(3).Text = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_APPEND")
        Else
            oItem.SubItems(3).Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Adds one row for a user just appended to the data. The target count column shows a dash,
    ''' because the new entry's target device collection was created empty. The new row becomes the
    ''' only selection and is scrolled into view.
    ''' </summary>
    Private Sub appendList(ByVal dataIndex As Integer)
        Dim oItem As ListViewItem
        Dim oLvItem As ListViewItem
        Dim userInfo As CUserInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex)

        oItem = New ListViewItem()
        oItem = New ListViewItem("")
        'IDX番目のデータをセットする
        oItem.Tag = dataIndex

        '編集状態をイメージを表示
        Select Case (userInfo.EditFlag)
            Case CEnumDefine.EEditFlag.None
                oItem.StateImageIndex = IMG_INDEX_NOEDIT
                oItem.Text = m_strEditStatus_NOEDIT
            Case CEnumDefine.EEditFlag.Append
                oItem.StateImageIndex = IMG_INDEX_APPEND
                oItem.Text = m_strEditStatus_APPEND
            Case CEnumDefine.EEditFlag.Delete
                oItem.StateImageIndex = IMG_INDEX_DELETE
                oItem.Text = m_strEditStatus_DELETE
            Case CEnumDefine.EEditFlag.Modify
                oItem.StateImageIndex = IMG_INDEX_EDITED
                oItem.Text = m_strEditStatus_MODIFY
            Case Else
                oItem.StateImageIndex = IMG_INDEX_ERROR
                oItem.Text = m_strEditStatus_ERROR
        End Select

        oItem.SubItems.Add(userInfo.AuthUserSetting.UserName)
        oItem.SubItems.Add("-")

        '複製登録対象になっているかを表示
        If (m_MaintenanceDevice.DataSync(dataIndex) = True) Then
            oItem.SubItems.Add(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_APPEND"))
        Else
            oItem.SubItems.Add("-")
        End If

        ' BeginUpdate and EndUpdate wrap the add and the selection changes, so the list repaints
        ' once.
        ltvDeviceList.BeginUpdate()

        ' Items.Add returns the item it added, and that item is the one selected below.
        oItem = ltvDeviceList.Items.Add(oItem)


        ' Every other row is deselected first, so only the new row stays selected and
        ' updateEnableButton then sees a single selection.
        For Each oLvItem In ltvDeviceList.Items
            oLvItem.Selected = False
            oLvItem.Focused = False
        Next

        oItem.Selected = True
        oItem.Focused = True
        oItem.EnsureVisible()

        ltvDeviceList.EndUpdate()

    End Sub

    ''' <summary>
    ''' Batch version used after a file import. It builds a row for each data index given, adds them
    ''' with one AddRange and selects the last one. The indexes are the ones returned by
    ''' DataSync.Add, which match the UserCollection indexes as long as the parallel lists stay the
    ''' same length.
    ''' </summary>
    Private Sub appendList(ByVal dataIndexList As ArrayList)
        Dim aryList As New ArrayList
        Dim dataIndex As Integer
        Dim oItem As ListViewItem
        Dim idx As Integer
        Dim idxAryList As Integer
        Dim oLvItem As ListViewItem

        '------------------------------------------------
        '追加されたリストデータ分のデータをすべて追加
        '------------------------------------------------
        Dim userInfo As CUserInfo
        oItem = New ListViewItem()

        For Each dataIndex In dataIndexList
            userInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex)
            '------------------------------------------------
            '編集対象部数分ループ
            '------------------------------------------------
            oItem = New ListViewItem("")
            'IDX番目のデータをセットする
            oItem.Tag = dataIndex

            '------------------------------------------------
            'ユーザー情報の編集状態を表示
            '------------------------------------------------
            Select Case (userInfo.EditFlag)
                Case CEnumDefine.EEditFlag.None
                    oItem.StateImageIndex = IMG_INDEX_NOEDIT
                    oItem.Text = m_strEditStatus_NOEDIT
                Case CEnumDefine.EEditFlag.Append
                    oItem.StateImageIndex = IMG_INDEX_APPEND
                    oItem.Text = m_strEditStatus_APPEND
                Case CEnumDefine.EEditFlag.Delete
                    oItem.StateImageIndex = IMG_INDEX_DELETE
                    oItem.Text = m_strEditStatus_DELETE
                Case CEnumDefine.EEditFlag.Modify
                    oItem.StateImageIndex = IMG_INDEX_EDITED
                    oItem.Text = m_strEditStatus_MODIFY
                Case Else
                    oItem.StateImageIndex = IMG_INDEX_ERROR
                    oItem.Text = m_strEditStatus_ERROR
            End Select

            '------------------------------------------------
            'ユーザー名を表示
            '------------------------------------------------
            oItem.SubItems.Add(userInfo.AuthUserSetting.UserName)
            '------------------------------------
            'ユーザー情報の登録対象部数を表示
            '------------------------------------
            oItem.SubItems.Add("-")

            '----------------------------------
            '複製登録対象になっているかを表示
            '----------------------------------
            If (m_MaintenanceDevice.DataSync(dataIndex) = True) Then
                oItem.SubItems.Add(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("EditStatus_APPEND"))
            Else
                oItem.SubItems.Add("-")
            End If

            aryList.Add(oItem)

        Next

        Dim arrayItem(aryList.Count - 1) As ListViewItem
        '-------------------------------------------------------------
        'リスト型を配列に変換
        '-------------------------------------------------------------
        idxAryList = 0
        ' Copies the built rows into an array so they can be added in one AddRange call.
        For idx = idxAryList To aryList.Count - 1
            arrayItem(idx) = CType(aryList(idx), ListViewItem)
        Next

        '-------------------------------------------------------------
        '配列の内容をリストビューに反映
        '-------------------------------------------------------------

        ltvDeviceList.BeginUpdate()

        ltvDeviceList.Items.AddRange(arrayItem)

        For Each oLvItem In ltvDeviceList.Items
            oLvItem.Selected = False
            oLvItem.Focused = False
        Next

        ' oItem is the last row built in the loop, so the last imported user ends up selected and
        ' scrolled into view. The only caller passes a non-empty list.
        oItem.Selected = True
        oItem.Focused = True
        oItem.EnsureVisible()

        ltvDeviceList.EndUpdate()
    End Sub

    ''' <summary>
    ''' Routes an edit request by the state of the selected row. Append and InvalidAppend rows are
    ''' additions not yet sent to the devices, and they reopen the add dialog through
    ''' showAppendModeEdit. Other rows go to the single or multi edit dialog, depending on how many
    ''' rows are selected. updateEnableButton disables this button when nothing is selected, which
    ''' SelectedItems(0) needs.
    ''' </summary>
    Private Sub btnEdit_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit_Acs.Click

        Dim dataIndex As Integer = Convert.ToInt32(Me.ltvDeviceList.SelectedItems(0).Tag)

        Dim userInfo As CUserInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex)

        ' An exception thrown by a dialog is caught and dropped here, so updateEnableButton still
        ' runs afterwards.
        Try
            ' updateEnableButton disables Edit when a multi-selection contains Append or
            ' InvalidAppend rows, so this branch is reached for a pending row, and only the first
            ' selected row is edited.
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Append _
                OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.InvalidAppend Then
                Call showAppendModeEdit()
            Else
                If ltvDeviceList.SelectedItems.Count = 1 Then
                    ShowEditMode()
                Else
                    ShowMultiEditMode()
                End If
            End If
        Catch ex As Exception
        End Try

        Call Me.updateEnableButton()
    End Sub

    ''' <summary>
    ''' Applies one sync choice to every selected row. FEditMultiData only returns DoSync. Cancel
    ''' leaves all data as it was, and Finally still disposes the dialog because Exit Sub inside a
    ''' Try runs the Finally block.
    ''' </summary>
    Private Sub ShowMultiEditMode()
        Dim onoff As Boolean
        Dim cidx As Integer
        Dim ofrm As FEditMultiData
        Dim msel As ListViewItem

        onoff = False

        ofrm = New FEditMultiData
        Try
            ofrm.HelpProvider1.HelpNamespace = m_HelpNamespace
            ofrm.HelpProvider1.SetHelpKeyword(ofrm, m_HelpKeyword)

            If (ofrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
                onoff = ofrm.DoSync
            Else
                Exit Sub
            End If

            For Each msel In ltvDeviceList.SelectedItems
                cidx = Convert.ToInt32(msel.Tag)

                ' Only unchanged (None) or modified rows take the new DataSync value. Append,
                ' Delete and other states keep theirs, but every selected row is still redrawn.
                If m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).EditFlag = CEnumDefine.EEditFlag.Modify _
                    OrElse m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).EditFlag = CEnumDefine.EEditFlag.None Then
                    m_MaintenanceDevice.DataSync(cidx) = onoff
                End If

                updateList(msel.Index, cidx)
            Next

        Catch ex As Exception

        Finally
            ofrm.Dispose()
            ofrm = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Edits one existing device user. For the selected data index, the utility calls gather the
    ''' per-device copies of the user, the copies as originally stored, and the devices and
    ''' management entries this user targets. The dialog receives Copy() results, and on OK the
    ''' results are written back explicitly to UserCollection, to the DataSync flag and, through
    ''' SetUserList, to the per-device lists.
    ''' </summary>
    Private Sub ShowEditMode()
        Dim userList As CUserInfoCollection
        Dim cidx As Integer
        Dim olvSelIndex As Integer
        Dim sourceTargetDeviceList As CDeviceManagementInfoCollection
        Dim originalList As CUserInfoCollection
        Dim targetDeviceMaintenanceList As CDeviceList
        Dim preUserName As String
        Dim userNameList As ArrayList
        'OpenAPIバージョン用のプロパティ
        Dim IsOpenAPIV3 As Boolean
        Dim IsOpenAPIV4andCitrine As Boolean
        Dim IsOpenAPIV5 As Boolean

        ' Tag gives the data index. SelectedIndices(0) gives the row to redraw at the end, which
        ' stays valid because no rows are added or removed here.
        cidx = Convert.ToInt32(ltvDeviceList.SelectedItems(0).Tag)
        olvSelIndex = ltvDeviceList.SelectedIndices(0)
        userList = New CUserInfoCollection
        ' userList is passed to GetUserList and later handed to the dialog as DispUserList.
        Dim targetUserList As CUserInfoCollection = CMaintenanceDataUtility.GetUserList(m_DeviceList, m_MaintenanceDevice, cidx, userList)
        originalList = CMaintenanceDataUtility.GetOriginalUserList(m_DeviceList, m_MaintenanceDevice, cidx)
        sourceTargetDeviceList = CMaintenanceDataUtility.GetTargetDeviceManagementList(cidx, m_MaintenanceDevice, m_DeviceManagementInfoCollection)
        targetDeviceMaintenanceList = CMaintenanceDataUtility.GetTargetDeviceList(cidx, m_MaintenanceDevice, m_DeviceManagementInfoCollection, m_DeviceList)

        userNameList = New ArrayList
        preUserName = ""

        ' The dialog's key list holds every user name so it can spot duplicates. The edited user's
        ' own current name is removed, so keeping that name is not reported as a clash. For
        ' example, with names A, B and C, editing B leaves A and C.
        userNameList = makeKeyListForEdit()
        userNameList.Remove(targetUserList(0).AuthUserSetting.UserName)

        ' OpenAPIバージョンの取得
        IsOpenAPIV3 = False
        IsOpenAPIV4andCitrine = False
        IsOpenAPIV5 = False
        GetDeviceOpenAPIVersion(IsOpenAPIV3, IsOpenAPIV4andCitrine, IsOpenAPIV5)

        Dim ofrm As FUserEdit = New FUserEdit()
        ofrm.HelpProvider1.HelpNamespace = m_HelpNamespace
        ofrm.TargetDeviceList = targetDeviceMaintenanceList
        ofrm.DispTargetDeviceList = m_DeviceList
        ofrm.MaintenanceDeviceCount = m_DeviceList.Count
        ofrm.IsSync = m_MaintenanceDevice.DataSync(cidx)
        ofrm.SetValidateObject(m_ValidateObject)
        ' The dialog works on Copy() results rather than the live collections. Its changes reach
        ' the maintenance data through the explicit write-back in the OK branch.
        ofrm.EditUserList = targetUserList.Copy()
        ofrm.DispUserList = userList.Copy()
        ofrm.OriginalUserList = originalList.Copy()
        ofrm.StoredTemplateList = getStoredTemplateList()
        ofrm.EnableBio = m_EnableBio
        ofrm.EnableBio2 = m_EnableBio2
        ofrm.EnableICCard = m_EnableICCard
        ofrm.KeyList = userNameList
        ' A manual start position places the dialog 15 pixels right of and below the wizard's
        ' top-left corner.
        ofrm.StartPosition = FormStartPosition.Manual
        ofrm.Top = Me.ParentForm.Top + 15
        ofrm.Left = Me.ParentForm.Left + 15
        ofrm.DeviceManagementInfoCollection = sourceTargetDeviceList.Copy()
        ' Opens on the tab used last. m_UserEditTabIndex is updated in Finally when the dialog
        ' closes.
        ofrm.ShowTabIndex = m_UserEditTabIndex
        ofrm.TrackInfoList = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection.Copy()
        ' False marks this as an edit of an existing user. showAppendMode passes True.
        ofrm.IsUserAppend = False
        ofrm.EnableMifarePidBlockNo = m_MifarePidBlockNo
        ofrm.EnableMifarePidKeyNo = m_MifarePidKeyNo
        ofrm.EnableMifarePidMifareKey1 = m_MifarePidMifareKey1
        ofrm.EnableMifarePidMifareKey2 = m_MifarePidMifareKey2
        ofrm.EnableLegicPidLength = m_LegicPidLength
        ofrm.EnableLegicPidIdStamp = m_LegicPidIdStamp
        ofrm.EnableHidiClassIdLength = m_HidiClassIdLength
        ofrm.EnableFelicaPrivateSetting = m_FelicaPrivateSetting
        ofrm.DigitsStatus = m_DigitsStatus               'Add for V2.2.0.x
        ofrm.CanUseLatin = m_CanUseLatin                    'Add for V2.2.0.x
        ofrm.NotSuppoteDevLst = m_NotSuppoteDevLst      'Add for V2.2.0.x
        ofrm.FuctionLimitStyle = m_FuctionLimitStyle    'Add for V2.2.0.x
        ofrm.IsOpenAPIV3 = IsOpenAPIV3
        ofrm.IsOpenAPIV4andCitrine = IsOpenAPIV4andCitrine
        ofrm.IsOpenAPIV5 = IsOpenAPIV5
        ofrm.AppOption = m_AppOption
        Try
            If (ofrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
                '-------------------------------------------------------------
                'Modified Modal(OK)
                '-------------------------------------------------------------
                '-------------------------------------------------------------
                '変更データを反映する  Add20100719
                '（一般ユーザーのみ）
                '-------------------------------------------------------------
                Dim arrTraget As CUserInfoCollection
                ' Replaces the stored entry with a copy of the first per-device user from the
                ' dialog. Because this copy is taken before the flag mapping below, the mapped
                ' flags and data are copied across again at the end of the Else branch.
                m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx) = ofrm.EditUserList(0).Copy()

                ' Reloads the originally stored per-device users. When that collection's Equals
                ' reports a match with the edited list, the user counts as unchanged and its
                ' EditFlag goes back to None.
                arrTraget = CMaintenanceDataUtility.GetOriginalUserList(m_DeviceList, m_MaintenanceDevice, cidx)
                If arrTraget.Equals(ofrm.EditUserList) Then
                    m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).EditFlag = CEnumDefine.EEditFlag.None
                Else
                    ' For each per-device copy, the generic EditFlag and AuthData are taken from
                    ' the card-specific edit flag and data that match its CardType. For example,
                    ' CardType "Mifare" with MifareEditFlag Modify sets EditFlag to Modify and
                    ' AuthData to AuthDataMifare. A card flag that is not Append, Modify or Delete
                    ' leaves both fields unchanged.
                    For idx As Integer = 0 To ofrm.EditUserList.Count - 1

                        Dim userTye As String = ofrm.EditUserList(idx).UserAuthData.CardType
                        ' CardType is compared as a case-sensitive string. Names starting with
                        ' "ExtraCardType" use the OtherIc fields, and any other unknown name is
                        ' left unchanged.
                        Select Case userTye
                            Case "Felica"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.FelicaEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFelica
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.FelicaEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFelica
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.FelicaEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFelica
                                End If
                            Case "Mifare"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.MifareEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMifare
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.MifareEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMifare
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.MifareEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMifare
                                End If
                            Case "Hid"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.HidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataHid
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.HidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataHid
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.HidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataHid
                                End If
                            Case "HidIClass"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.HidiClassEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataHidiClass
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.HidiClassEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataHidiClass
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.HidiClassEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataHidiClass
                                End If
                            Case "FcfGeneral"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.Fcf_GenEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFcf
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.Fcf_GenEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFcf
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.Fcf_GenEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFcf
                                End If
                            Case "FcfCampus"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.Fcf_CamEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFcfCam
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.Fcf_CamEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFcfCam
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.Fcf_CamEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFcfCam
                                End If
                            Case "Ssfc"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.SsfcEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataSsfc
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.SsfcEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataSsfc
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.SsfcEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataSsfc
                                End If
                            Case "FelicaPrivate"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.FelicaPrivateEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFelicaPrivate
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.FelicaPrivateEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFelicaPrivate
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.FelicaPrivateEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataFelicaPrivate
                                End If
                            Case "LegicPid"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.LegicPidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataLegicPid
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.LegicPidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataLegicPid
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.LegicPidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataLegicPid
                                End If
                            Case "MifarePid"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.MifarePidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMifarePid
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.MifarePidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMifarePid
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.MifarePidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMifarePid
                                End If
                            Case "Multiple"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.MultipleEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMultiple
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.MultipleEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMultiple
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.MultipleEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMultiple
                                End If
                            Case "Android"
                                If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.AndroidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataAndroid
                                ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.AndroidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataAndroid
                                ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.AndroidEditFlag)) Then
                                    ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                    ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataAndroid
                                End If
                            Case Else
                                ' IsExtraCardType tests the prefix case-sensitively, while
                                ' GetAuthDataType's similar test ignores case and uses Contains.
                                If (IsExtraCardType(userTye)) Then
                                    If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.OtherIcEditFlag)) Then
                                        ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                        ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataOther
                                    ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.OtherIcEditFlag)) Then
                                        ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                        ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataOther
                                    ElseIf (CEnumDefine.EEditFlag.Delete.Equals(ofrm.EditUserList(idx).UserAuthData.OtherIcEditFlag)) Then
                                        ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Delete
                                        ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataOther
                                    End If
                                End If

                        End Select

                        ' If the card type gave no Append or Modify, for example on Delete or no
                        ' change, the maintenance device's second auth type is tried. For Mifare
                        ' or Android, an Append or Modify on that card's flag becomes the generic
                        ' flag, its data becomes AuthData and AuthDataType is set to IC2. Delete
                        ' is not carried over on this path.
                        If ofrm.EditUserList(idx).UserAuthData.EditFlag <> CEnumDefine.EEditFlag.Append And ofrm.EditUserList(idx).UserAuthData.EditFlag <> CEnumDefine.EEditFlag.Modify Then
                            Select Case m_MaintenanceDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType2
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                    If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.MifareEditFlag)) Then
                                        ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                        ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMifare
                                        ofrm.EditUserList(idx).UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.IC2
                                    ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.MifareEditFlag)) Then
                                        ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                        ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataMifare
                                        ofrm.EditUserList(idx).UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.IC2
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                    If (CEnumDefine.EEditFlag.Append.Equals(ofrm.EditUserList(idx).UserAuthData.AndroidEditFlag)) Then
                                        ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append
                                        ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataAndroid
                                        ofrm.EditUserList(idx).UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.IC2
                                    ElseIf (CEnumDefine.EEditFlag.Modify.Equals(ofrm.EditUserList(idx).UserAuthData.AndroidEditFlag)) Then
                                        ofrm.EditUserList(idx).UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                                        ofrm.EditUserList(idx).UserAuthData.AuthData = ofrm.EditUserList(idx).UserAuthData.AuthDataAndroid
                                        ofrm.EditUserList(idx).UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.IC2
                                    End If
                            End Select
                        End If
                    Next

                    ' The loop changed the dialog's EditUserList(0), not the entry stored earlier,
                    ' so its generic flags and AuthData are copied onto the stored entry here and
                    ' the user is marked Modify.
                    m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).EditFlag = CEnumDefine.EEditFlag.Modify
                    m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).AuthUserSetting.EditFlag = ofrm.EditUserList(0).AuthUserSetting.EditFlag
                    m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.EditFlag = ofrm.EditUserList(0).UserAuthData.EditFlag
                    m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthData = ofrm.EditUserList(0).UserAuthData.AuthData

                End If

                ' The sync choice is stored whether or not the user data changed.
                m_MaintenanceDevice.DataSync(cidx) = ofrm.IsSync

                ' When the user is synced to all devices, each empty biometric or card data field
                ' of the stored user is filled from the dialog's matching Enable...Data value.
                ' This block never overwrites a field that already holds data, and it ignores
                ' empty dialog values.
                If (ofrm.IsSync) Then
                    If (String.IsNullOrEmpty(ofrm.EnableBioData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataBio) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataBio = ofrm.EnableBioData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableBio2Data) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataBio2) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataBio2 = ofrm.EnableBio2Data
                    End If


                    If (String.IsNullOrEmpty(ofrm.EnableFelicaData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataFelica) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataFelica = ofrm.EnableFelicaData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableMifareData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataMifare) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataMifare = ofrm.EnableMifareData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableHidData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataHid) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataHid = ofrm.EnableHidData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableFcfCamData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataFcfCam) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataFcfCam = ofrm.EnableFcfCamData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableFcfGenData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataFcf) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataFcf = ofrm.EnableFcfGenData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableSsfcData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataSsfc) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataSsfc = ofrm.EnableSsfcData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableMifarePidData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataMifarePid) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataMifarePid = ofrm.EnableMifarePidData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableLegicPidData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataLegicPid) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataLegicPid = ofrm.EnableLegicPidData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableHidiClassData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataHidiClass) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataHidiClass = ofrm.EnableHidiClassData
                    End If

                    If (String.IsNullOrEmpty(ofrm.EnableFelicaPrivateData) = False) AndAlso (String.IsNullOrEmpty(m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataFelicaPrivate) = True) Then
                        m_MaintenanceDevice.DeviceData.Authentication.UserCollection(cidx).UserAuthData.AuthDataFelicaPrivate = ofrm.EnableFelicaPrivateData
                    End If
                End If

                ' Writes the edited per-device copies back into the per-device data for this data
                ' index.
                CMaintenanceDataUtility.SetUserList(m_DeviceList, m_MaintenanceDevice, cidx, ofrm.EditUserList)
            End If

        Catch ex As Exception

        Finally
            ' Remembers the tab the dialog closed on for the next edit dialog.
            If ofrm IsNot Nothing Then
                m_UserEditTabIndex = ofrm.ShowTabIndex
            End If
            ofrm.Dispose()
            ofrm = Nothing

        End Try

        ' Runs after the Try, so the row is redrawn whatever the dialog result and even after a
        ' caught exception.
        Call updateList(olvSelIndex, cidx)

    End Sub

    ''' <summary>
    ''' Returns True only for a non-empty string that starts with "ExtraCardType", and the test is
    ''' case-sensitive. For example, "ExtraCardType3" gives True, while "extracardtype3", "" and
    ''' Nothing give False.
    ''' </summary>
    Public Function IsExtraCardType(ByVal sCardType As String) As Boolean
        If sCardType Is Nothing OrElse "".Equals(sCardType) Then
            Return False
        Else
            If Not sCardType.StartsWith("ExtraCardType") Then
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Maps a card type name to the device auth data type, ignoring case by comparing upper-cased
    ''' strings. Unknown names fall back to IC2, and a name containing "ExtraCardType" anywhere maps
    ''' to OtherIc. For example, "mifarepid" gives MifarePid and "Foo" gives IC2. The argument must
    ''' not be Nothing, because ToUpper is called on it directly.
    ''' </summary>
    Protected Function GetAuthDataType(ByVal sInputCardType As String) As CAuthDeviceSetting.AuthDataTypeEnum
        Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum

        AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.IC2
        If sInputCardType.ToUpper() = "Felica".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Felica
        ElseIf sInputCardType.ToUpper() = "Mifare".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Mifare
        ElseIf sInputCardType.ToUpper() = "Hid".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Hid
        ElseIf sInputCardType.ToUpper() = "FcfGeneral".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
        ElseIf sInputCardType.ToUpper() = "FcfCampus".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
        ElseIf sInputCardType.ToUpper() = "Ssfc".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
        ElseIf sInputCardType.ToUpper() = "MifarePid".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
        ElseIf sInputCardType.ToUpper() = "LegicPid".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
        ElseIf sInputCardType.ToUpper() = "HidIClass".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
        ElseIf sInputCardType.ToUpper() = "FelicaPrivate".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
        ElseIf sInputCardType.ToUpper() = "Multiple".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Multiple
        ElseIf sInputCardType.ToUpper() = "Android".ToUpper() Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Android
        ElseIf sInputCardType.ToUpper().Contains("ExtraCardType".ToUpper()) Then
            AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.OtherIc
        End If

        Return AuthDataType

    End Function

    ''' <summary>
    ''' Collects the biometric data already held by users whose auth data is marked Modify or
    ''' Append, skipping Nothing, empty and "0" values. The edit dialogs receive it as
    ''' StoredTemplateList. Duplicates are kept, since a StringCollection allows them.
    ''' </summary>
    Private Function getStoredTemplateList() As System.Collections.Specialized.StringCollection
        Dim oUserInfo As CUserInfo
        Dim chkAuthData As New System.Collections.Specialized.StringCollection

        '----------------------------------------
        'すでに追加されているカードIDの一覧
        '----------------------------------------
        For Each oUserInfo In m_MaintenanceDevice.DeviceData.Authentication.UserCollection
            If oUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify OrElse oUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Append Then
                If (oUserInfo.UserAuthData.AuthDataBio IsNot Nothing AndAlso _
                    oUserInfo.UserAuthData.AuthDataBio.Length > 0 AndAlso _
                    oUserInfo.UserAuthData.AuthDataBio.Equals("0") = False) Then
                    chkAuthData.Add(oUserInfo.UserAuthData.AuthDataBio)
                End If
            End If
        Next

        Return chkAuthData

    End Function

    ''' <summary>
    ''' Reverts each selected row. UndoUserList restores the data at that index, the sync flag is
    ''' cleared and the row is redrawn. Rows are only redrawn, never removed, so row positions and
    ''' data indexes stay fixed during the loop. updateEnableButton disables Undo for selections
    ''' holding Append, InvalidAppend or DplicateInvalidAppend rows.
    ''' </summary>
    Private Sub btnUndo_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndo_Acs.Click
        Dim selCollection As ListView.SelectedListViewItemCollection

        Dim listSelected As ListViewItem
        Dim listIndex As Integer
        Dim dataIndex As Integer

        selCollection = ltvDeviceList.SelectedItems

        '複数データの取り消しを行う

        '----------------------------------------------
        '選択されたデータをすべて元に戻す（編集を取り消す）
        '----------------------------------------------
        For Each listSelected In selCollection
            '-------------------------------------------------------
            '選択されているリストの状態を取得・編集対象インデックス
            '-------------------------------------------------------
            listIndex = listSelected.Index
            dataIndex = Convert.ToInt32(listSelected.Tag)

            '-----------------------------------------------------
            '追加データ分を削除
            '----------------------------------------------------
            ' コピー追加したデータを削除するため
            CMaintenanceDataUtility.UndoUserList(m_DeviceList, m_MaintenanceDevice, dataIndex)
            ' An undone user is also taken off the copy-to-all-devices list.
            m_MaintenanceDevice.DataSync(dataIndex) = False

            Call updateList(listIndex, dataIndex)
        Next

        Call updateEnableButton()
        Call updateCountLabel()

    End Sub

    ''' <summary>
    ''' Deletes the selected users in one of two ways. Pending additions (Append or InvalidAppend)
    ''' are removed from both the list and the data. Existing users are only marked Delete with sync
    ''' cleared, so their row stays and can be undone. Removal waits until after the loop, so the
    ''' selected items and their indexes stay valid while the loop walks them.
    ''' </summary>
    Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
        If MessageBox.Show(DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility.getResource("Warning_SelectItemDelete"), System.Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
            Return
        End If

        Dim listSelected As ListViewItem
        Dim listIndex As Integer
        Dim dataIndex As Integer
        Dim dataIndexAllUpdate As Integer
        Dim selCollection As ListView.SelectedListViewItemCollection

        selCollection = ltvDeviceList.SelectedItems

        '一覧に表示されている削除対象とするデータをすべて列挙する
        Dim listRemoveItem As New SortedList()
        '実際にデータを削除するデータ(新規追加されたデータのみ)
        Dim dataRemove As New SortedList()

        '----------------------------------------------
        '選択されたデータをすべて削除する
        '----------------------------------------------
        For Each listSelected In selCollection
            '-------------------------------------------------------
            '選択されているリストの状態を取得・編集対象インデックス
            '-------------------------------------------------------
            listIndex = listSelected.Index
            dataIndex = Convert.ToInt32(listSelected.Tag)

            '-------------------------------------------------------
            '選択されたユーザー情報が"再設定"の場合、
            '実際にデータを削除する。
            '-------------------------------------------------------
            If (m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.Append) _
            OrElse (m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.InvalidAppend) Then
                '削除対象リストIndexを登録
                listRemoveItem.Add(listIndex, listIndex)

                '削除対象データIndexを登録
                dataRemove.Add(dataIndex, dataIndex)

            Else
                '再設定分でない場合はマークを付ける
                m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.Delete
                m_MaintenanceDevice.DataSync(dataIndex) = False

                ' The row stays in the list and is redrawn with the Delete image and text.
                Call updateList(listIndex, dataIndex)

            End If

        Next


        '削除を実行(削除するデータは内部データ)
        ltvDeviceList.BeginUpdate()
        ' SortedList keeps its keys in ascending order, so walking it backwards removes rows from
        ' the highest position down, and each removal leaves the positions still to be removed
        ' unchanged. For example, with rows 1 and 3 selected, removing 3 first keeps row 1 at
        ' position 1.
        For idx As Integer = listRemoveItem.Count - 1 To 0 Step -1
            listIndex = Convert.ToInt32(listRemoveItem.GetByIndex(idx))
            ltvDeviceList.Items.RemoveAt(listIndex)
        Next
        ltvDeviceList.EndUpdate()
        '実際に削除する内部データを削除
        For idx As Integer = dataRemove.Count - 1 To 0 Step -1
            dataIndexAllUpdate = Convert.ToInt32(dataRemove.GetByIndex(idx))
            For Each itmList As ListViewItem In ltvDeviceList.Items
                dataIndex = Convert.ToInt32(itmList.Tag)
                If dataIndex > dataIndexAllUpdate Then
                    dataIndex = dataIndex - 1
                    itmList.Tag = dataIndex
                End If
            Next
            Call CMaintenanceDataUtility.UserRemoveAt(m_MaintenanceDevice, Convert.ToInt32(dataRemove.GetByIndex(idx)))

        Next

        ' The button states and the row count are refreshed after both the marking and the
        ' removals.
        Call updateEnableButton()
        Call updateCountLabel()
    End Sub

    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ltvDeviceList.DoubleClick
        ' Double-clicking a row runs the Edit button's click handling.
        btnEdit_Acs.PerformClick()
    End Sub

    Private Sub btnAppend_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAppend_Acs.Click
        ' After an addition the button states and the count label are refreshed, since a new row
        ' is selected.
        Call showAppendMode()
        Call updateEnableButton()
        Call updateCountLabel()

    End Sub
    '----------------------------------------------------------
    '新規追加ダイアログの表示
    '----------------------------------------------------------
    Private Sub showAppendMode()
        ' Adds a new user. A default CUserInfo first goes through template selection: the template
        ' is applied straight away when TemplateAutoApply is set, otherwise it is chosen in a
        ' dialog whose Cancel ends the method. The user is then edited in FUserEdit in append
        ' mode. On OK, one entry goes to each parallel per-user list and a row is added.
        Dim userInfo As CUserInfo
        Dim userList, dispList As CUserInfoCollection

        userInfo = New CUserInfo
        userList = New CUserInfoCollection
        dispList = New CUserInfoCollection
        Dim originalList As CUserInfoCollection = New CUserInfoCollection

        '追加ダイアログウインドウ表示
        userInfo.SetDefault()

        Dim ofrmSelect As FSelectTemplate = Nothing

        Try
            ofrmSelect = New FSelectTemplate
            ofrmSelect.HelpProvider1.HelpNamespace = m_HelpNamespace

            ofrmSelect.UserInfo = userInfo.Copy()
            ofrmSelect.TemplateFileName = m_TemplateFileName

            ' loadTemplate must run before TemplateAutoApply is read.
            Call ofrmSelect.loadTemplate()

            If ofrmSelect.TemplateAutoApply = True Then
                userInfo = ofrmSelect.UserInfoV50
            Else
                If (ofrmSelect.ShowDialog(Me.ParentForm) = System.Windows.Forms.DialogResult.OK) Then
                    userInfo = ofrmSelect.UserInfoV50
                Else
                    ' Leaving here still runs the Finally block, which disposes the template
                    ' dialog.
                    Exit Sub
                End If
            End If

        Catch ex As Exception

        Finally
            If ofrmSelect IsNot Nothing Then
                Try
                    ofrmSelect.Dispose()
                Catch ex As Exception

                Finally
                    ofrmSelect = Nothing
                End Try
            End If
        End Try

        Dim oSDK2DL As CDeviceManagementInfoCollection
        ' The management entries are taken for the whole device list, since a new user has no
        ' per-user target list yet.
        oSDK2DL = CMaintenanceDataUtility.GetTargetDeviceManagementListforHost(m_DeviceList, m_DeviceManagementInfoCollection)

        userInfo.EditFlag = CEnumDefine.EEditFlag.Append
        userList.Add(userInfo)
        ' OriginalUserList gets one blank CUserInfo, as the new user has no stored data yet.
        originalList.Add(New CUserInfo)

        ' OpenAPIバージョンの取得
        Dim IsOpenAPIV3 As Boolean = False
        Dim IsOpenAPIV4andCitrine As Boolean = False
        Dim IsOpenAPIV5 As Boolean = False
        GetDeviceOpenAPIVersion(IsOpenAPIV3, IsOpenAPIV4andCitrine, IsOpenAPIV5)

        Dim ofrm As FUserEdit = New FUserEdit
        ofrm.HelpProvider1.HelpNamespace = m_HelpNamespace
        ofrm.IsAppendMode = True
        ofrm.SetValidateObject(m_ValidateObject)
        ofrm.EditUserList = userList.Copy()
        ofrm.DispUserList = dispList.Copy()
        ofrm.OriginalUserList = originalList.Copy()
        ofrm.TargetDeviceList = m_DeviceList
        ofrm.DispTargetDeviceList = m_DeviceList
        ofrm.MaintenanceDeviceCount = m_DeviceList.Count
        ofrm.StoredTemplateList = getStoredTemplateList()

        ofrm.EnableBio = m_EnableBio
        ofrm.EnableBio2 = m_EnableBio2
        ofrm.EnableICCard = m_EnableICCard

        ' A new user's name is checked against every existing name, with none removed.
        ofrm.KeyList = makeKeyListForEdit()
        ofrm.StartPosition = FormStartPosition.Manual
        ofrm.Top = Me.ParentForm.Top + 15
        ofrm.Left = Me.ParentForm.Left + 15
        ofrm.DeviceManagementInfoCollection = oSDK2DL.Copy()
        ofrm.TrackInfoList = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection.Copy()
        ofrm.IsUserAppend = True
        ofrm.DigitsStatus = m_DigitsStatus               'Add for V2.2.0.x
        ofrm.CanUseLatin = m_CanUseLatin                 'Add for V2.2.0.x
        ofrm.NotSuppoteDevLst = m_NotSuppoteDevLst       'Add for V2.2.0.x
        ofrm.FuctionLimitStyle = m_FuctionLimitStyle     'Add for V2.2.0.x

        ofrm.IsOpenAPIV3 = IsOpenAPIV3
        ofrm.IsOpenAPIV4andCitrine = IsOpenAPIV4andCitrine
        ofrm.IsOpenAPIV5 = IsOpenAPIV5

        ofrm.IsNew = True
        ofrm.AppOption = m_AppOption

        Try
            If (ofrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
                Dim idx As Integer
                ' The new user's index must exist in every parallel list, so one entry goes to
                ' each, and the DeviceDataB02 entry is a blank CUserInfo. idx ends up as the index
                ' returned by DataSync.Add, which equals the new user's index as long as the lists
                ' stay the same length. For example, with 5 users each Add returns 5.
                idx = m_MaintenanceDevice.DeviceData.Authentication.UserCollection.Add(ofrm.EditUserList(0).Copy())
                idx = m_MaintenanceDevice.DeviceDataB02.Authentication.UserCollection.Add(New CUserInfo)
                idx = m_MaintenanceDevice.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)
                idx = m_MaintenanceDevice.TargetRelationListList.Add(New MaintenanceData.CTargetRelationCollection)
                ' The new user is selected so it has a row, and its sync flag is whatever the
                ' dialog reports.
                idx = m_MaintenanceDevice.DataSelected.Add(True)
                idx = m_MaintenanceDevice.DataSync.Add(ofrm.IsSync)
                appendList(idx)
            End If

        Catch ex As Exception

        Finally
            ofrm.Dispose()
            ofrm = Nothing
        End Try

    End Sub

    '-----------------------------------------------------
    'コピー呼び出し時のユーザー情報の編集
    'Copy 20100719
    '-----------------------------------------------------
    Private Sub showAppendModeEdit()

        ' Reopens a pending addition for editing. The original list holds the DeviceDataB02 entry
        ' at the same index, which every add path here creates blank. The result keeps the Append
        ' flag, so the user is still treated as new.
        Dim dataIndex As Integer = Convert.ToInt32(Me.ltvDeviceList.SelectedItems(0).Tag)
        Dim listIndex As Integer
        listIndex = Me.ltvDeviceList.SelectedIndices(0)

        Dim userInfo As CUserInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex)

        '追加されたユーザー情報がAppendのときにコピー呼び出し時にコンパイルモードになる
        Dim userInfoB02 As CUserInfo = m_MaintenanceDevice.DeviceDataB02.Authentication.UserCollection(dataIndex)

        Dim userList As CUserInfoCollection = New CUserInfoCollection
        Dim originalList As CUserInfoCollection = New CUserInfoCollection

        userList.Add(userInfo)

        Dim oSDK2DL As CDeviceManagementInfoCollection
        oSDK2DL = CMaintenanceDataUtility.GetTargetDeviceManagementListforHost(m_DeviceList, m_DeviceManagementInfoCollection)

        originalList.Add(userInfoB02)

        Dim keyList As ArrayList
        keyList = makeKeyListForEdit()
        ' The user's own name is removed from the key list, so keeping it is not flagged as a
        ' duplicate.
        keyList.Remove(userInfo.AuthUserSetting.UserName)

        ' OpenAPIバージョンの取得
        Dim IsOpenAPIV3 As Boolean = False
        Dim IsOpenAPIV4andCitrine As Boolean = False
        Dim IsOpenAPIV5 As Boolean = False
        GetDeviceOpenAPIVersion(IsOpenAPIV3, IsOpenAPIV4andCitrine, IsOpenAPIV5)

        Dim ofrm As FUserEdit = New FUserEdit
        ofrm.HelpProvider1.HelpNamespace = m_HelpNamespace
        ofrm.IsAppendMode = True
        ofrm.EditUserList = userList.Copy()
        ofrm.SetValidateObject(m_ValidateObject)
        ofrm.OriginalUserList = originalList.Copy()
        ofrm.StoredTemplateList = getStoredTemplateList()

        ofrm.EnableBio = m_EnableBio
        ofrm.EnableBio2 = m_EnableBio2
        ofrm.EnableICCard = m_EnableICCard

        ofrm.KeyList = keyList
        ofrm.TargetDeviceList = m_DeviceList
        ofrm.DispTargetDeviceList = m_DeviceList
        ofrm.MaintenanceDeviceCount = m_DeviceList.Count
        ofrm.StartPosition = FormStartPosition.Manual
        ofrm.Top = Me.ParentForm.Top + 15
        ofrm.Left = Me.ParentForm.Left + 15
        ofrm.ShowTabIndex = m_UserEditTabIndex
        ofrm.DeviceManagementInfoCollection = oSDK2DL.Copy()
        ofrm.DigitsStatus = m_DigitsStatus               'Add for V2.2.0.x
        ofrm.CanUseLatin = m_CanUseLatin                 'Add for V2.2.0.x
        ofrm.NotSuppoteDevLst = m_NotSuppoteDevLst       'Add for V2.2.0.x
        ofrm.FuctionLimitStyle = m_FuctionLimitStyle     'Add for V2.2.0.x

        ofrm.TrackInfoList = m_MaintenanceDevice.DeviceData.Authentication.TrackCollection.Copy()
        ofrm.IsUserAppend = False

        ofrm.IsOpenAPIV3 = IsOpenAPIV3
        ofrm.IsOpenAPIV4andCitrine = IsOpenAPIV4andCitrine
        ofrm.IsOpenAPIV5 = IsOpenAPIV5
        ofrm.AppOption = m_AppOption

        Try
            If (ofrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
                ' The edited copy replaces the entry and is set back to Append, whatever flag the
                ' dialog left on it.
                m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex) = ofrm.EditUserList(0).Copy()
                m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.Append
                updateList(listIndex, dataIndex)
            End If

        Catch ex As Exception

        Finally
            If ofrm IsNot Nothing Then
                m_UserEditTabIndex = ofrm.ShowTabIndex
            End If
            ofrm.Dispose()
            ofrm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new user from a copy of the selected one. The copy is flagged Append. For each
    ''' device with IsMifare2 set, the copy gets AuthDataType IC and DeviceAuthMethod "CardAuth" and
    ''' is added to the display list. On OK the result is appended to every parallel list, the same
    ''' way as a fresh addition.
    ''' </summary>
    Private Sub btnCopyAppend_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyAppend_Acs.Click
        ' Protects SelectedItems(0). updateEnableButton also disables this button unless exactly
        ' one row is selected.
        If ltvDeviceList.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim dataIndex As Integer = Convert.ToInt32(Me.ltvDeviceList.SelectedItems(0).Tag)
        'リストデータの一つを選択してからコピー追加を選択
        '選択されたリストを見てコピー元を決定
        Dim baseUserInfo As CUserInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).Copy()

        '追加中のデータをメモリにすでに記録している
        Dim copyUserList As New CUserInfoCollection
        Dim dispUserList As New CUserInfoCollection
        Dim originalList As New CUserInfoCollection

        Dim oSDK2DL As CDeviceManagementInfoCollection
        oSDK2DL = CMaintenanceDataUtility.GetTargetDeviceManagementListforHost(m_DeviceList, m_DeviceManagementInfoCollection)

        baseUserInfo.EditFlag = CEnumDefine.EEditFlag.Append
        copyUserList.Add(baseUserInfo)

        For Each devInfo As CDevice In m_DeviceList
            If devInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifare2 = True Then
                baseUserInfo.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.IC
                baseUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                dispUserList.Add(baseUserInfo)
            End If
        Next

        originalList.Add(New CUserInfo)

        ' OpenAPIバージョンの取得
        Dim IsOpenAPIV3 As Boolean = False
        Dim IsOpenAPIV4andCitrine As Boolean = False
        Dim IsOpenAPIV5 As Boolean = False
        GetDeviceOpenAPIVersion(IsOpenAPIV3, IsOpenAPIV4andCitrine, IsOpenAPIV5)

        Dim ofrm As FUserEdit = New FUserEdit
        ofrm.HelpProvider1.HelpNamespace = m_HelpNamespace
        ofrm.IsAppendMode = True
        ofrm.SetValidateObject(m_ValidateObject)
        ofrm.EditUserList = copyUserList.Copy()
        ofrm.DispUserList = dispUserList.Copy()
        ofrm.OriginalUserList = originalList.Copy()
        ofrm.TargetDeviceList = m_DeviceList
        ofrm.EnableBio = m_EnableBio
        ofrm.EnableBio2 = m_EnableBio2
        ofrm.EnableICCard = m_EnableICCard
        ofrm.KeyList = makeKeyListForEdit()
        ofrm.MaintenanceDeviceCount = m_DeviceList.Count
        ofrm.StartPosition = FormStartPosition.Manual
        ofrm.Top = Me.ParentForm.Top + 15
        ofrm.Left = Me.ParentForm.Left + 15
        ofrm.DigitsStatus = m_DigitsStatus               'Add for V2.2.0.x
        ofrm.CanUseLatin = m_CanUseLatin                 'Add for V2.2.0.x
        ofrm.NotSuppoteDevLst = m_NotSuppoteDevLst       'Add for V2.2.0.x
        ofrm.FuctionLimitStyle = m_FuctionLimitStyle     'Add for V2.2.0.x
        ofrm.DeviceManagementInfoCollection = oSDK2DL.Copy()
        ofrm.IsOpenAPIV3 = IsOpenAPIV3
        ofrm.IsOpenAPIV4andCitrine = IsOpenAPIV4andCitrine
        ofrm.IsOpenAPIV5 = IsOpenAPIV5
        ofrm.AppOption = m_AppOption

        Try
            If (ofrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
                ' Same parallel append as in showAppendMode. dataIndex ends up as the DataSync
                ' index of the new entry, which appendList stores as the row's Tag.
                dataIndex = m_MaintenanceDevice.DeviceData.Authentication.UserCollection.Add(ofrm.EditUserList(0).Copy())

                dataIndex = m_MaintenanceDevice.DeviceDataB02.Authentication.UserCollection.Add(New CUserInfo)
                dataIndex = m_MaintenanceDevice.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)
                dataIndex = m_MaintenanceDevice.TargetRelationListList.Add(New MaintenanceData.CTargetRelationCollection)
                dataIndex = m_MaintenanceDevice.DataSelected.Add(True)
                dataIndex = m_MaintenanceDevice.DataSync.Add(ofrm.IsSync)
                appendList(dataIndex)

            End If

        Catch ex As Exception

        Finally
            ofrm.Dispose()
            ofrm = Nothing
        End Try

        updateEnableButton()
        updateCountLabel()

    End Sub

    ''' <summary>
    ''' Imports users from a file. The names of the shown users go into the request. After the load,
    ''' a template is chosen and applied to each imported user. Each user is then validated, flagged
    ''' Append or InvalidAppend, given sync True and appended to every parallel list. All new rows
    ''' are added in one batch.
    ''' </summary>
    Private Sub btnImportFromFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportFromFile.Click
        Dim userList As CUserInfoCollection
        Dim keyList As ArrayList

        Dim oSDK2DL As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        Dim resultValue As CResult = Nothing
        Dim request As CRequest = Nothing
        Dim message As String

        Dim userInfo As CUserInfo

        Dim idx As Integer
        keyList = New ArrayList

        '------------------------------------------
        '検索する一覧の作成
        '------------------------------------------
        For idx = 0 To m_MaintenanceDevice.DeviceData.Authentication.UserCollection.Count - 1

            userInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(idx)

            ' Only users that have a row (DataSelected) add their names to the request's key list.
            If m_MaintenanceDevice.DataSelected(idx) = True Then
                keyList.Add(userInfo.AuthUserSetting.UserName)
            End If

        Next

        request = CFileImportControl.MakeRequest(keyList, Me.ParentForm, m_HelpNamespace)
        ' The parent form receives the request together with resultValue, and ExecuteLoad below
        ' reads both.
        DirectCast(ParentForm, IWizardMain).FileImport(request, resultValue)

        oSDK2DL = New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
        '----------------------------------------------
        '複製追加では、認証情報のみインポートする
        message = ""
        ' Track names are only requested when the device has at least one track. Later, an
        ' imported track name that is not in TrackCollection is cleared.
        If Not (m_MaintenanceDevice.DeviceData.Authentication.TrackCollection Is Nothing) _
            AndAlso (m_MaintenanceDevice.DeviceData.Authentication.TrackCollection.Count > 0) Then
            request.UserRequestItems.TrackOnWith = True
        End If
        userList = CFileImportControl.ExecuteLoad(request, resultValue, message)

        ' A non-empty message means no users were produced. The cancel key
        ' "Message_CancelDataLoad" ends the handler with nothing shown and without refreshing the
        ' buttons or label. Any other message is shown as a warning.
        If message <> "" Then
            If "Message_CancelDataLoad".Equals(message) Then
            Else
                MessageBox.Show(message, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Else
            ' A load with no message and no users adds nothing but still refreshes the buttons and
            ' label.
            If (userList.Count > 0) Then
                '----------------------------------------------
                Dim newTemplate As CUserInfo = New CUserInfo
                Dim ofrmSelect As FSelectTemplate = Nothing

                Try
                    ofrmSelect = New FSelectTemplate
                    ofrmSelect.HelpProvider1.HelpNamespace = m_HelpNamespace
                    ' Cancel is hidden, so after an import a template has to be chosen. The
                    ' ShowDialog result is ignored and UserInfoV50 is read either way.
                    ofrmSelect.VisibleCancel = False
                    ofrmSelect.UserInfo = newTemplate.Copy()
                    ofrmSelect.TemplateFileName = m_TemplateFileName

                    Call ofrmSelect.loadTemplate()

                    If ofrmSelect.TemplateAutoApply = True Then
                        newTemplate = ofrmSelect.UserInfoV50
                        ' Jumping out of the Try still runs its Finally, so the dialog is disposed
                        ' before continueNewTemplate.
                        GoTo continueNewTemplate
                    End If


                    Call ofrmSelect.ShowDialog(Me.ParentForm)

                    newTemplate = ofrmSelect.UserInfoV50


                Catch ex As Exception

                Finally
                    If ofrmSelect IsNot Nothing Then
                        Try
                            ofrmSelect.Dispose()
                        Catch ex2 As Exception

                        Finally
                            ofrmSelect = Nothing
                        End Try
                    End If
                End Try
continueNewTemplate:


                Dim indexList As ArrayList = New ArrayList

                For Each userInfo In userList

                    'テンプレート情報を反映
                    CMaintenanceDataUtility.ApplyTemplate(userInfo, newTemplate)
                    ' Users that fail validation are still added, flagged InvalidAppend. While any
                    ' row has that flag, updateEnableButton keeps Next disabled.
                    If CheckValid(userInfo) = True Then
                        userInfo.EditFlag = CEnumDefine.EEditFlag.Append
                    Else
                        userInfo.EditFlag = CEnumDefine.EEditFlag.InvalidAppend
                    End If
                    ' TrackName is kept only if it is non-empty and names an existing track.
                    ' OrElse short-circuits, so ItemByTrackName is never called with a Nothing or
                    ' empty name.
                    If userInfo.AuthUserSetting.TrackName Is Nothing OrElse userInfo.AuthUserSetting.TrackName.Length = 0 OrElse m_MaintenanceDevice.DeviceData.Authentication.TrackCollection.ItemByTrackName(userInfo.AuthUserSetting.TrackName) Is Nothing Then
                        userInfo.AuthUserSetting.TrackName = ""
                    End If

                    'コピーではなく、そのまま追加

                    idx = m_MaintenanceDevice.DeviceData.Authentication.UserCollection.Add(userInfo.Copy())
                    idx = m_MaintenanceDevice.DeviceDataB02.Authentication.UserCollection.Add(New CUserInfo)
                    idx = m_MaintenanceDevice.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)
                    idx = m_MaintenanceDevice.TargetRelationListList.Add(New MaintenanceData.CTargetRelationCollection)
                    idx = m_MaintenanceDevice.DataSelected.Add(True)
                    ' Imported users are shown and marked for copying to all devices.
                    idx = m_MaintenanceDevice.DataSync.Add(True)
                    indexList.Add(idx)

                Next

                appendList(indexList)

            End If

            Call updateEnableButton()
            Call updateCountLabel()
        End If

    End Sub

    ''' <summary>
    ''' Reads IC card data for the listed users through an external wizard and writes it back by
    ''' user name. A card type is chosen in FSelectICCardType only when m_EnableICCard is set;
    ''' otherwise the handler does nothing. The name and current AuthData of each shown user are
    ''' passed in, and the returned pairs are matched to rows by name.
    ''' </summary>
    Private Sub btnImportICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportICCard.Click
        'IC Card AuthInfo
        Dim sCardType As CAuthDeviceSetting.AuthDataTypeEnum
        If m_EnableICCard Then

            Dim ofrmSCardType As FSelectICCardType = Nothing

            Try
                ofrmSCardType = New FSelectICCardType
                If (ofrmSCardType.ShowDialog(Me.ParentForm) = System.Windows.Forms.DialogResult.OK) Then
                    sCardType = ofrmSCardType.CardType
                Else
                    Exit Sub
                End If

            Catch ex As Exception

            Finally
                If ofrmSCardType IsNot Nothing Then
                    ofrmSCardType.Dispose()
                    ofrmSCardType = Nothing
                End If
            End Try
        ElseIf m_EnableICCard Then
            sCardType = CAuthDeviceSetting.AuthDataTypeEnum.Felica
        ElseIf m_EnableICCard Then
            sCardType = CAuthDeviceSetting.AuthDataTypeEnum.Mifare
        Else
            Exit Sub
        End If
        Dim vals As Integer = 0

        ' Only Felica and Mifare give the wizard a non-zero value. Any other chosen type passes 0.
        Select Case sCardType
            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                vals = &H8
            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                vals = &H4
        End Select

        '----------------------------------------------
        '一覧に表示されているデータをすべて列挙する
        '----------------------------------------------
        Dim userArrayList As New ArrayList()
        Dim userInfo As CUserInfo
        Dim idx As Integer

        ' Each shown user adds one pair. The array is two columns wide: column 0 holds the name
        ' and column 1 the current AuthData. With no shown users the first dimension is empty.
        For idx = 0 To m_MaintenanceDevice.DeviceData.Authentication.UserCollection.Count - 1
            If (m_MaintenanceDevice.DataSelected(idx) = True) Then
                userInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(idx)
                Dim alUser As String() = {userInfo.AuthUserSetting.UserName, userInfo.UserAuthData.AuthData}
                userArrayList.Add(alUser)
            End If
        Next

        Dim wk(userArrayList.Count - 1, 1) As String
        For idx = 0 To userArrayList.Count - 1
            Dim alUser As String() = DirectCast(userArrayList.Item(idx), String())
            wk(idx, 0) = alUser(0)
            wk(idx, 1) = alUser(1)
        Next

        Dim oDare As New DRADEVIO.bt.psa.v3.Library.ICCardImportLib.CWizardControl(wk, vals)
        Call oDare.Execute()
        ' The result is indexed the other way round: the first index picks the field (0 name, 1
        ' card data) and the second picks the record, so GetUpperBound(1) is the last record. A
        ' Nothing result ends the handler with no changes.
        Dim arrResult As String(,) = oDare.GetResultArray()
        If arrResult Is Nothing Then
            Return
        End If

        ' Maps each non-empty user name of an Append, Modify or None row to its row position. If
        ' two rows share a name, the later row wins. Delete-marked and invalid rows are never
        ' matched.
        Dim idxDevItem As Hashtable = New Hashtable
        Dim listIndex As Integer
        Dim listIndex_max As Integer = ltvDeviceList.Items.Count - 1
        Dim dataIndex As Integer
        Dim deviceUser As CUserInfo
        For listIndex = 0 To listIndex_max
            dataIndex = Convert.ToInt32(ltvDeviceList.Items(listIndex).Tag)
            deviceUser = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex)
            If (deviceUser.EditFlag = CEnumDefine.EEditFlag.Append OrElse _
                deviceUser.EditFlag = CEnumDefine.EEditFlag.Modify OrElse _
                deviceUser.EditFlag = CEnumDefine.EEditFlag.None) Then
                Dim uName As String = deviceUser.AuthUserSetting.UserName
                If uName IsNot Nothing AndAlso "".Equals(uName) = False Then
                    idxDevItem(uName) = listIndex
                End If
            End If
        Next

        Dim count As Integer = 0
        Dim userList As New CUserInfoCollection()
        For idx = 0 To arrResult.GetUpperBound(1)
            Dim wk_col1 As String = arrResult(0, idx) 'UserName
            Dim wk_col2 As String = arrResult(1, idx) 'IDMdata

            ' Returned names with no matching row are skipped.
            If idxDevItem.ContainsKey(wk_col1) Then
                listIndex = Convert.ToInt32(idxDevItem.Item(wk_col1))
                dataIndex = Convert.ToInt32(ltvDeviceList.Items(listIndex).Tag)
                deviceUser = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex)

                ' Every matched user gets the card data in AuthData, and its auth data is marked
                ' Modify.
                deviceUser.UserAuthData.AuthData = wk_col2
                deviceUser.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                ' Pending additions get the data in the Felica or Mifare field. An unchanged user
                ' becomes Modify here, so the next Select Case treats it as a modification.
                Select Case deviceUser.EditFlag
                    Case CEnumDefine.EEditFlag.Append
                        If sCardType = CAuthDeviceSetting.AuthDataTypeEnum.Felica Then
                            deviceUser.UserAuthData.FelicaEditFlag = CEnumDefine.EEditFlag.Modify
                            deviceUser.UserAuthData.AuthDataFelica = wk_col2
                        Else
                            deviceUser.UserAuthData.MifareEditFlag = CEnumDefine.EEditFlag.Modify
                            deviceUser.UserAuthData.AuthDataMifare = wk_col2
                        End If
                    Case CEnumDefine.EEditFlag.None
                        deviceUser.EditFlag = CEnumDefine.EEditFlag.Modify
                End Select
                ' For Modify users, including those just promoted from None, each per-device copy
                ' is set to Modify and gets the new data in both the card field and AuthData. The
                ' copies are stored back with SetUserList and the row is redrawn. Append users
                ' only had the stored entry changed, and their row is not redrawn.
                Select Case deviceUser.EditFlag
                    Case CEnumDefine.EEditFlag.Modify
                        Dim userLst As CUserInfoCollection = CMaintenanceDataUtility.GetUserList(m_DeviceList, m_MaintenanceDevice, dataIndex, userList)
                        For Each usr As CUserInfo In userLst
                            usr.EditFlag = CEnumDefine.EEditFlag.Modify
                            usr.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Modify
                            If sCardType = CAuthDeviceSetting.AuthDataTypeEnum.Felica Then
                                usr.UserAuthData.FelicaEditFlag = CEnumDefine.EEditFlag.Modify
                                usr.UserAuthData.AuthDataFelica = wk_col2
                            Else
                                usr.UserAuthData.MifareEditFlag = CEnumDefine.EEditFlag.Modify
                                usr.UserAuthData.AuthDataMifare = wk_col2
                            End If
                            usr.UserAuthData.AuthData = wk_col2
                        Next
                        CMaintenanceDataUtility.SetUserList(m_DeviceList, m_MaintenanceDevice, dataIndex, userLst)
                        Call updateList(listIndex, dataIndex)
                    Case CEnumDefine.EEditFlag.None
                End Select
                count += 1
            End If
        Next
        Call updateEnableButton()
    End Sub

    ''' <summary>
    ''' Works out every button's state from the selection and the data. Edit, copy, delete, undo and
    ''' Next start enabled and are only switched off. No selection disables edit, copy, delete and
    ''' undo, and several selected rows disable copy. A multi-selection holding a pending or invalid
    ''' addition disables edit. Undo needs a selected row that is not None. Delete-marked selections
    ''' disable edit, delete and copy, and pending or invalid additions in the selection disable
    ''' undo.
    ''' </summary>
    Private Sub updateEnableButton()
        Dim listIndex As Integer
        Dim listCount As Integer
        Dim dataIndex As Integer

        Dim enablebtnEdit As Boolean = True
        Dim enablebtnCopyAppend As Boolean = True
        Dim enablebtnDelete As Boolean = True
        Dim enableundo As Boolean = True
        Dim enableNext As Boolean = True
        Dim enableImportICCard As Boolean = False

        '現在選択されている行を選択
        listCount = ltvDeviceList.SelectedItems.Count

        Select Case listCount
            Case 0
                '選択行が0の状態
                enablebtnEdit = False
                enablebtnCopyAppend = False
                enablebtnDelete = False
                enableundo = False
            Case 1
                '選択行が１の状態
            Case Else
                enablebtnCopyAppend = False
        End Select

        '選択行で"再設定"のデータが含まれていればEditを無効
        Dim allitemNoModify As Boolean = True
        For Each selSrc As ListViewItem In ltvDeviceList.SelectedItems
            listIndex = selSrc.Index
            dataIndex = Convert.ToInt32(selSrc.Tag)
            If (m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag <> CEnumDefine.EEditFlag.None) Then
                allitemNoModify = False
            End If
            ' AndAlso binds tighter than OrElse, so this reads as three tests of "more than one
            ' selected AndAlso a given flag", joined by OrElse.
            If (ltvDeviceList.SelectedItems.Count > 1) AndAlso (m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.Append) OrElse _
                (ltvDeviceList.SelectedItems.Count > 1) AndAlso (m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.InvalidAppend) OrElse _
                (ltvDeviceList.SelectedItems.Count > 1) AndAlso (m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.DplicateInvalidAppend) Then
                enablebtnEdit = False
            End If
        Next
        If allitemNoModify = True Then
            enableundo = False
        End If

        ' Next starts off if every listed row is None. Any other flag, or any DataSync set to
        ' True, turns it on. For example, three unchanged rows with no sync disable Next, and one
        ' Modify row enables it.
        Dim bIsAllItemNoEdit As Boolean
        bIsAllItemNoEdit = True
        '一覧中に一つでも選択できるデータがあればすべてEnabled
        For Each selSrc As ListViewItem In ltvDeviceList.Items
            listIndex = selSrc.Index
            dataIndex = Convert.ToInt32(selSrc.Tag)
            If (m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag <> CEnumDefine.EEditFlag.None) Then
                bIsAllItemNoEdit = False
            End If
        Next

        '一つでも複製対象となって
        '同じ内容の複製をする場合も複製の出来る状態にする
        If (Not (m_MaintenanceDevice.DataSync Is Nothing)) Then
            ' DataSync is scanned over all entries, including users that have no row.
            For idx As Integer = 0 To m_MaintenanceDevice.DataSync.Count - 1
                If m_MaintenanceDevice.DataSync(idx) = True Then
                    bIsAllItemNoEdit = False
                    Exit For
                End If
            Next
        End If

        ' Any InvalidAppend row forces Next off whatever the other rows hold, so invalid imports
        ' must be corrected or deleted first.
        For Each selSrc As ListViewItem In ltvDeviceList.Items
            listIndex = selSrc.Index
            dataIndex = Convert.ToInt32(selSrc.Tag)
            If m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.InvalidAppend Then
                bIsAllItemNoEdit = True
                Exit For
            End If
        Next
        '次へボタンの活性化制御
        If bIsAllItemNoEdit Then
            enableNext = False
        End If

        For Each selSrc As ListViewItem In ltvDeviceList.SelectedItems
            listIndex = selSrc.Index
            dataIndex = Convert.ToInt32(selSrc.Tag)
            If m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.Delete Then
                enablebtnEdit = False
                enablebtnDelete = False
                enablebtnCopyAppend = False
                Exit For
            End If
        Next
        ' The flag is reused for the undo rule. It becomes True if any selected row is Append,
        ' InvalidAppend or DplicateInvalidAppend.
        bIsAllItemNoEdit = False
        bIsAllItemNoEdit = False
        For Each selSrc As ListViewItem In ltvDeviceList.SelectedItems
            listIndex = selSrc.Index
            dataIndex = Convert.ToInt32(selSrc.Tag)
            If m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.Append Then
                bIsAllItemNoEdit = True
                Exit For
            ElseIf m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.InvalidAppend OrElse _
                   m_MaintenanceDevice.DeviceData.Authentication.UserCollection(dataIndex).EditFlag = CEnumDefine.EEditFlag.DplicateInvalidAppend Then
                bIsAllItemNoEdit = True
                Exit For
            End If
        Next
        If bIsAllItemNoEdit Then
            enableundo = False
        End If

        'ICカード認証情報取得ボタンの活性化制御
        For Each oFilter As CDevice In CType(m_DeviceList, IEnumerable)
            If oFilter.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsFelica = True Then
                enableImportICCard = True
            ElseIf oFilter.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifare = True Then
                enableImportICCard = True
            ElseIf oFilter.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsFelica2 = True Then
                enableImportICCard = True
            ElseIf oFilter.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifare2 = True Then
                enableImportICCard = True
            End If
        Next

        btnEdit_Acs.Enabled = enablebtnEdit
        btnDelete_Acs.Enabled = enablebtnDelete
        btnCopyAppend_Acs.Enabled = enablebtnCopyAppend
        btnUndo_Acs.Enabled = enableundo
        ' myNextButton is assigned in LoadData, so this method needs LoadData to have run.
        Me.myNextButton.Enabled = enableNext
        btnImportICCard.Visible = enableImportICCard

    End Sub

    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvDeviceList.KeyUp
        ' Selection changes made with the keyboard end in this event, which refreshes the button
        ' states.
        Call updateEnableButton()
    End Sub

    Private Sub ltvDeviceList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvDeviceList.MouseUp
        ' Selection changes made with the mouse end in this event, which refreshes the button
        ' states.
        Call updateEnableButton()
    End Sub


    ''' <summary>
    ''' Returns the user names of all entries, shown or not, for duplicate checks in the edit
    ''' dialogs. It loops over the DeviceDataB02 count but reads names from DeviceData, which relies
    ''' on the two collections having the same length, as every add in this class keeps them.
    ''' </summary>
    Private Function makeKeyListForEdit() As ArrayList
        Dim keyList As New ArrayList()
        Dim userInfo As CUserInfo
        Dim idx As Integer

        'その他の項目は、"登録済みユーザーの更新"対象のみ検索する
        For idx = 0 To m_MaintenanceDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
            userInfo = m_MaintenanceDevice.DeviceData.Authentication.UserCollection(idx)
            keyList.Add(userInfo.AuthUserSetting.UserName)
        Next

        Return keyList
    End Function

    '-----------------------------------------------------------------------
    ' Date     : 2010-02-5
    ' Function : ltvDeviceListのContextMenuPopup
    ' note     : None
    ' log      : 20100205
    '-----------------------------------------------------------------------
    Private Sub ctmDataEdit_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDataEdit.Popup
        '----------------------------------------------
        ctmEdit.Enabled = btnEdit_Acs.Enabled
        ' Each time the menu opens, it copies the current button states, so context commands
        ' follow the same rules as updateEnableButton. The IC import item also copies the button's
        ' visibility.
        ctmDelete.Enabled = btnDelete_Acs.Enabled
        ctmAppend.Enabled = btnAppend_Acs.Enabled
        ctmAppendFromCopy.Enabled = btnCopyAppend_Acs.Enabled
        ctmUndo.Enabled = btnUndo_Acs.Enabled
        ctmFileImport.Enabled = btnImportFromFile.Enabled
        ctmImportICCard.Visible = btnImportICCard.Visible
        ctmImportICCard.Enabled = btnImportICCard.Enabled
        '----------------------------------------------
    End Sub

    '-----------------------------------------------------------------------
    ' Date     : 2010-02-5
    ' Function : ltvDeviceListのContextMenuの編集選択
    ' note     : None
    ' log      : 20100205
    '-----------------------------------------------------------------------
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        ' Each context menu command runs its button's click handling, so the logic lives only in
        ' the button handlers.
        btnEdit_Acs.PerformClick()
    End Sub

    '-----------------------------------------------------------------------
    ' Date     : 2010-02-5
    ' Function : ltvDeviceListのContextMenuの追加選択
    ' note     : None
    ' log      : 20100205
    '-----------------------------------------------------------------------
    Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        btnAppend_Acs.PerformClick()
    End Sub

    '-----------------------------------------------------------------------
    ' Date     : 2010-02-5
    ' Function : ltvDeviceListのContextMenuのコピー追加選択
    ' note     : None
    ' log      : 20100205
    '-----------------------------------------------------------------------
    Private Sub ctmAppendFromCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppendFromCopy.Click
        btnCopyAppend_Acs.PerformClick()
    End Sub

    '-----------------------------------------------------------------------
    ' Date     : 2010-02-5
    ' Function : ltvDeviceListのContextMenuの削除選択
    ' note     : None
    ' log      : 20100205
    '-----------------------------------------------------------------------
    Private Sub ctmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmDelete.Click
        btnDelete_Acs.PerformClick()
    End Sub

    '-----------------------------------------------------------------------
    ' Date     : 2010-02-5
    ' Function : ltvDeviceListのContextMenuのメモリロード選択
    ' note     : None
    ' log      : 20100205
    '-----------------------------------------------------------------------
    Private Sub ctmUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmUndo.Click
        btnUndo_Acs.PerformClick()
    End Sub

    '-----------------------------------------------------------------------
    ' Date     : 2010-02-5
    ' Function : ltvDeviceListのContextMenuのファイルインポート選択
    ' note     : None
    ' log      : 20100205
    '-----------------------------------------------------------------------
    Private Sub ctmFileImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmFileImport.Click
        btnImportFromFile.PerformClick()
    End Sub

    Private Sub ctmImportICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImportICCard.Click
        btnImportICCard.PerformClick()
    End Sub

    ''' <summary>
    ''' Declared to satisfy IWizardPanel.
    ''' </summary>
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

    ''' <summary>
    ''' Pattern passed to chkLatin as its allowed-character argument when an imported password is
    ''' checked.
    ''' </summary>
    Private Const RESX_STRING As String = "[0-9a-zA-Z!#$%&amp;&apos;()*,\-./:;&lt;=&gt;?@\[\\\]^_`{|}~]*"
    ''' <summary>
    ''' Validates an imported user and returns False at the first failure. Fields that appear in the
    ''' validator's key list are checked with DoCheck, reserved names are refused, and when a device
    ''' requires password agreement the password must pass PasswordAgreementOk. A non-empty password
    ''' is then checked with chkLatin, which only sets IsLatinPass and never makes the result False.
    ''' </summary>
    Private Function CheckValid(ByVal oUser As CUserInfo) As Boolean
        Dim currentKey_latin As String

        Dim errStatus As DataCheck.Fixed.ERR_STATUS

        Dim keyList As Hashtable
        keyList = CreateKeyList(oUser)
        If keyList Is Nothing Then
            Return False
        End If

        '-----------------------------------------------
        '選択中の項目のチェック
        '-----------------------------------------------

        'チェック実行後のメッセージを格納する変数
        Dim strMessage As String = String.Empty

        Dim currentKey As String
        For Each currentKey In keyList.Keys
            ' Keys the validator does not list are skipped, so only fields defined by the loaded
            ' WSDL are checked.
            If m_ValidateObject.KeyList.Contains(currentKey) = True Then
                'チェック実行。エラー発生状況はerrStatusが返ります。
                If m_ValidateObject.DoCheck(currentKey, CStr(keyList(currentKey)), errStatus, strMessage) = False Then
                    Return False
                End If
            End If
        Next

        ' The comparison upper-cases both sides, so "admin", "PUBLIC" and "boxadmin" are all
        ' refused.
        If Not oUser.AuthUserSetting.UserName Is Nothing Then
            Dim s As String = oUser.AuthUserSetting.UserName.ToUpper
            If s = "Public".ToUpper() OrElse s = "BoxAdmin".ToUpper() OrElse s = "Admin".ToUpper() Then
                Return False
            End If
        End If

        'UserNameとPasswordのチェック
        If Not oUser.AuthUserSetting.Password Is Nothing Then
            If Me.IsPasswordAgreement = True Then
                ' The agreement rule applies as soon as any one device in m_DeviceList requires
                ' it.
                If DataCheck.CValidator.PasswordAgreementOk(oUser.AuthUserSetting.Password, Me.m_DeviceList) = False Then
                    Return False
                End If

            End If

            Dim chk As Boolean
            ' An empty password skips the Latin check and leaves IsLatinPass as it was.
            If oUser.AuthUserSetting.Password.Length > 0 Then
                currentKey_latin = "Password"
                strMessage = String.Empty
                chk = m_ValidateObject.chkLatin(oUser.AuthUserSetting.Password, currentKey_latin, errStatus, strMessage, RESX_STRING)
                ' IsLatinPass is set to the opposite of chkLatin's result.
                oUser.IsLatinPass = Not chk
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Collects the three fields CheckValid validates, UserName, Password and Address, under those
    ''' key names.
    ''' </summary>
    Private Function CreateKeyList(ByVal oUser As CUserInfo) As Hashtable
        Dim keys As New Hashtable()

        '-----------------------------------------------
        'チェック対象となるデータの生成
        '-----------------------------------------------
        keys.Add("UserName", oUser.AuthUserSetting.UserName)
        keys.Add("Password", oUser.AuthUserSetting.Password)
        keys.Add("Address", oUser.AuthUserSetting.Address)
        Return keys
        '-----------------------------------------------

    End Function

    '-------------------------------------------------------------------
    'パスワード一致設定を確認
    'Add 20100725
    '-------------------------------------------------------------------
    Public ReadOnly Property IsPasswordAgreement() As Boolean
        Get
            ' True when any device's DeviceDataB02 security setting requires password agreement. A
            ' device list of Nothing, or an empty one, gives False.
            Dim devInfo As CDevice

            If m_DeviceList Is Nothing Then
                Return False
            End If

            For Each devInfo In CType(m_DeviceList, IEnumerable)
                If devInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement = True Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property
    'ファンクション制限設定の種別
    Private Function updateAuthFuncitonStyle() As Integer

        ' Counts the devices that can use 8 digits, which is returned, and the devices with
        ' ThreeWayFunctionSetting, which decide m_FuctionLimitStyle. The all-devices test comes
        ' first, so an empty device list counts as Type2. For example, 3 devices with 1 limited
        ' give Mixed.
        Dim cntEightDig As Integer = 0      'Add for V2.2.0.x
        Dim cntLimit As Integer = 0           'Add for V2.2.0.x
        Dim devInfo As CDevice

        cntEightDig = 0 : cntLimit = 0            'Add for V2.2.0.x
        For Each devInfo In CType(m_DeviceList, IEnumerable)
            If devInfo.CanEightDigit = True Then
                'AuthDeviceの8桁可能判定
                cntEightDig = cntEightDig + 1
            End If
            'AuthDeviceの3つファンクション制限オプション判定
            If devInfo.DeviceDataB02.Authentication.ThreeWayFunctionSetting = True Then
                cntLimit = cntLimit + 1
            End If
        Next

        '制限の種別
        If cntLimit = m_DeviceList.Count Then
            '全部制限オプション比例
            m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Type2
        ElseIf cntLimit = 0 Then
            '全部制限オプション非比例
            m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Type1
        Else
            m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Mixed
        End If

        Return cntEightDig
    End Function

    ''' <summary>
    ''' Uses the 8-digit count from updateAuthFuncitonStyle, which also sets the function-limit
    ''' style. The zero test comes first, so an empty list gives DIGITS_SEVEN_ALL. For example, 2 of
    ''' 4 devices able to use 8 digits give DIGITS_IRREGULARITY.
    ''' </summary>
    Private Sub SetCanEightDigits()
        Dim cnt As Integer = updateAuthFuncitonStyle()

        If cnt = 0 Then
            '8桁比例設定を設定しない 全部7桁の場合
            m_DigitsStatus = CUtil.e_DigitsStatus.DIGITS_SEVEN_ALL
        ElseIf cnt = m_DeviceList.Count Then
            '8桁比例設定を設定する 全部8桁の場合
            m_DigitsStatus = CUtil.e_DigitsStatus.DIGITS_EIGHT_ALL
        Else
            '8桁比例設定を設定する画面にレイアウト変更 8桁と7桁混合の場合
            m_DigitsStatus = CUtil.e_DigitsStatus.DIGITS_IRREGULARITY
        End If

    End Sub

    ''' <summary>
    ''' Counts the management entries whose OpenAPI version list contains version 4 or more, and
    ''' joins the registered names of the others with commas. For example, entries A "2;3;4", B "3"
    ''' and C "4;5" give LATIN_INCLUDE with m_NotSuppoteDevLst "B". No entries at all gives
    ''' LATIN_NONE.
    ''' </summary>
    Private Sub SetCanUseLatin()
        Dim cnt As Integer = 0
        m_CanUseLatin = CUtil.e_LatinStatus.LATIN_NONE
        m_NotSuppoteDevLst = ""       'Add for V2.2.0.x
        Dim devInfo As CDeviceManagementInfo
        For Each devInfo In CType(m_DeviceManagementInfoCollection, IEnumerable)
            If isOverOpenApiVerV4(devInfo.OpenApiInfo.OpenApiVersionList) = True Then
                cnt = cnt + 1
            Else
                If m_NotSuppoteDevLst = "" Then
                    m_NotSuppoteDevLst = devInfo.RegisterName
                Else
                    m_NotSuppoteDevLst = m_NotSuppoteDevLst + "," + devInfo.RegisterName
                End If
            End If
        Next

        If cnt = 0 Then
            m_CanUseLatin = CUtil.e_LatinStatus.LATIN_NONE
        ElseIf cnt = (m_DeviceManagementInfoCollection.Count) Then
            m_CanUseLatin = CUtil.e_LatinStatus.LATIN_ALL
        Else
            m_CanUseLatin = CUtil.e_LatinStatus.LATIN_INCLUDE
        End If
    End Sub


    ''' <summary>
    ''' Returns True if any semicolon-separated entry parses as a number from 4 to 99. Entries that
    ''' do not parse are ignored, and values above 99 are skipped. For example, "2;3;4;" gives True,
    ''' "3;100" gives False, and Nothing or "" gives False.
    ''' </summary>
    Private Function isOverOpenApiVerV4(ByVal strVerList As String) As Boolean

        Dim verApi As Double

        If strVerList Is Nothing OrElse strVerList.Length = 0 Then
            Return False

        End If

        Dim carr() As String = Nothing

        Try
            ' "2;3;4;" splits into "2", "3", "4" and an empty last entry, which fails TryParse and
            ' is ignored.
            carr = strVerList.Split(";"c) '2;3;4;
            For idx As Integer = 0 To carr.Length - 1
                If Double.TryParse(carr(idx), verApi) Then
                    If verApi > 99 Then
                        Continue For
                    End If
                    If verApi >= 4 Then
                        Return True
                    End If
                End If
            Next

        Catch ex As Exception

        End Try

        Return False


    End Function
    '2014/09/04 Add BulkmaintenanceV40 for iWs CAL チェックした後PSDAを取得する Start
    Private Sub GetDeviceOpenAPIVersion(ByRef IsV3 As Boolean, ByRef IsV4 As Boolean, ByRef IsV5 As Boolean)
        ' Puts each device in its highest OpenAPI group: IsOpenAPIVer5 wins over
        ' IsOpenAPIVer4AndCitrine, and a device matching neither counts as V3. The loop stops
        ' early once all three groups have been seen. The ByRef arguments are always overwritten,
        ' so callers get False for any group no device belongs to, and all three are False for an
        ' empty device list.
        Dim bIsV3 As Boolean = False
        Dim bIsV4 As Boolean = False
        Dim bIsV5 As Boolean = False

        For i As Integer = 0 To m_DeviceList.Count - 1
            If bIsV5 AndAlso bIsV4 AndAlso bIsV3 Then
                Exit For
            End If
            If m_DeviceList(i).IsOpenAPIVer5 Then
                ' OpenAPI5.x以降のデバイス
                bIsV5 = True
            Else
                If m_DeviceList(i).IsOpenAPIVer4AndCitrine Then
                    ' OpenAPI4.x系のデバイス
                    bIsV4 = True
                Else
                    ' OpenAPI3.x系のデバイス
                    bIsV3 = True
                End If
            End If
        Next

        IsV3 = bIsV3
        IsV4 = bIsV4
        IsV5 = bIsV5
    End Sub
    '2014/09/04 Add BulkmaintenanceV40 for iWs CAL チェックした後PSDAを取得する End
End Class
End Namespace
