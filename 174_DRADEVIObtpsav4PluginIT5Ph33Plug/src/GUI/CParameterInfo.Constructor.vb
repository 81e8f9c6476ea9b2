Namespace GUI

    Partial Public Class CParameterInfo

        'パラメータを取得する
        Public Sub New(ByVal _DeviceManagementInfo As V2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                               ByVal _MessageBoxTitle As String, _
                               ByVal _DataFolderPath As String, _
                               ByVal _HelpFolderPath As String, _
                               ByVal _DeviceInfo As V4.DataObjectV67.CDevice)
            ' Each of these two arrays has 105 flags, indices 0 to 104, and all start False.
            myIsErrorNode = New Boolean(104) {}
            myIsEditedNode = New Boolean(104) {}
            ' An upper bound of 7 gives 8 edit-mode labels, indices 0 to 7, one for each
            ' assignment below.
            myEditModeString = New String(7) {}
            ' VB takes the upper bound here, not the length, so this array holds TreeItem_BoxInfo
            ' entries. The four tree-item constants used as indices below must all stay under
            ' TreeItem_BoxInfo, or those assignments throw IndexOutOfRangeException.
            mySendModeString = New String(TreeItem_BoxInfo - 1) {}
            mySendGroupString = New String(2) {}
            myTargetModelString = New String(1) {}
            ' This array holds TreeItem_PowerManageRoot entries, indices 0 to
            ' TreeItem_PowerManageRoot - 1. Every tree-item constant used as an index below, up to
            ' TreeItem_SecurityRoot, must stay under TreeItem_PowerManageRoot or the assignment
            ' throws IndexOutOfRangeException.
            mySearchKey = New String(TreeItem_PowerManageRoot - 1) {}
            myServerType = New String(3) {}
            myFindKeyWord = ""
            myWeekDayName = New String(6) {}
            myUserTrackBoxDeleteON = False
            ' These two start as empty strings and receive their resource text near the end of the
            ' constructor.
            myManageOnCardID = String.Empty
            myManageOnUserNameAttribute = String.Empty

            myDeviceManagementInfo = _DeviceManagementInfo
            myMessageBoxTitle = _MessageBoxTitle

            myDataFolderPath = _DataFolderPath
            myHelpFolderPath = _HelpFolderPath

            ' This runs after the constructor arguments are stored and the arrays are allocated,
            ' but before any label text is loaded. Most label fields are still Nothing during this
            ' call.
            CreateParameter()

            ' The slot order is the lookup order for edit modes. Slot 5 is Error and slot 1 is
            ' Update, the same keys that are loaded again into myErrorResource and
            ' myEditedResource further down.
            myEditModeString(0) = Library.CResource.GetResource("EditMode_Add")                         '"Add"
            myEditModeString(1) = Library.CResource.GetResource("EditMode_Update")                       '"Update"
            myEditModeString(2) = Library.CResource.GetResource("EditMode_Delete")                      '"Delete"
            myEditModeString(3) = Library.CResource.GetResource("EditMode_Unregistered")             '"Un-registered"
            myEditModeString(4) = Library.CResource.GetResource("EditMode_Registered")                '"Registered"
            myEditModeString(5) = Library.CResource.GetResource("EditMode_Error")                       '"Error"
            '2018/05/28 TASK-001 add start
            myEditModeString(6) = Library.CResource.GetResource("EditMode_Duplicate")                   '"Duplicate"
            myEditModeString(7) = Library.CResource.GetResource("EditMode_EmptyPacketFilterData")       '"Data is not set."
            '2018/05/28 TASK-001 add end

            mySendModeString(0) = Library.CResource.GetResource("SendMode_None")                '"Not regist."
            mySendModeString(1) = Library.CResource.GetResource("SendMode_Email")               '"E-mail"
            mySendModeString(2) = Library.CResource.GetResource("SendMode_Smb")                '"SMB"
            mySendModeString(3) = Library.CResource.GetResource("SendMode_Box")                 '"Box"
            mySendModeString(4) = Library.CResource.GetResource("SendMode_Ifax")                '"IFAX"
            mySendModeString(5) = Library.CResource.GetResource("SendMode_Fax")                 '"FAX"
            mySendModeString(6) = Library.CResource.GetResource("SendMode_Abbr")                '"Abbreviation"
            mySendModeString(7) = Library.CResource.GetResource("SendMode_GroupAbbr")           '"Group Abbreviation"
            mySendModeString(8) = Library.CResource.GetResource("SendMode_UniversalSend")       '"Universal Send"
            mySendModeString(9) = Library.CResource.GetResource("SendMode_Ftp")                 '"FTP"
            ' After slot 9 the send-mode indices come from tree-item constants rather than
            ' literals. Renumbering any of these four constants moves its label to a different
            ' slot. Two of them sharing a value would make the later assignment overwrite the
            ' earlier label.
            mySendModeString(TreeItem_ProgramKeySetting) = Library.CResource.GetResource("SendMode_NoRegistered")          '"There is no registration" 
            mySendModeString(TreeItem_TitleSetting) = Library.CResource.GetResource("SendMode_SipFax")             '"SIP-FAX"
            mySendModeString(TreeItem_TextSetting) = Library.CResource.GetResource("SendMode_IPAddressFax")        '"IPADDRESS-FAX"
            mySendModeString(TreeItem_PrefixSetting) = Library.CResource.GetResource("SendMode_WebDav")            'V51以降

            ' There are three send groups, indices 0 to 2, with the do-not-care choice last.
            mySendGroupString(0) = Library.CResource.GetResource("SendGroup_Scan")              '"Scan"
            mySendGroupString(1) = Library.CResource.GetResource("SendGroup_Fax")               '"Fax"
            mySendGroupString(2) = Library.CResource.GetResource("SendGroup_DoNotCare")         '"Do not care"

            ' Index 0 is monochrome and index 1 is color, and the array holds exactly these two.
            myTargetModelString(0) = Library.CResource.GetResource("DeviceType_Monochrome")                 '"Monochrme"
            myTargetModelString(1) = Library.CResource.GetResource("DeviceType_Color")                      '"Color"

            mySearchKey(0) = Library.CResource.GetResource("SearchKey_Aa")                      '"A-a"
            mySearchKey(1) = Library.CResource.GetResource("SearchKey_Ka")                      '"K-a"
            mySearchKey(2) = Library.CResource.GetResource("SearchKey_Sa")                       '"S-a"
            mySearchKey(3) = Library.CResource.GetResource("SearchKey_Ta")                      '"T-a"
            mySearchKey(4) = Library.CResource.GetResource("SearchKey_Na")                      '"N-a"
            mySearchKey(5) = Library.CResource.GetResource("SearchKey_Ha")                      '"H-a"
            mySearchKey(6) = Library.CResource.GetResource("SearchKey_Ma")                      '"M-a"
            mySearchKey(7) = Library.CResource.GetResource("SearchKey_Ya")                      '"Y-a"
            mySearchKey(8) = Library.CResource.GetResource("SearchKey_RaWa")                   '"Ra/Wa"
            mySearchKey(9) = Library.CResource.GetResource("SearchKey_Ascii")                   '"!, #-&, ', (-\, `, {-~"
            ' From here the search-key slots are addressed through tree-item constants.
            ' Renumbering one moves its label, and a duplicate value would silently overwrite an
            ' earlier key.
            mySearchKey(TreeItem_ProgramKeySetting) = Library.CResource.GetResource("SearchKey_Abc")                        '"a-c, A-C"
            mySearchKey(TreeItem_TitleSetting) = Library.CResource.GetResource("SearchKey_Def")                         '"d-f, D-F"
            mySearchKey(TreeItem_TextSetting) = Library.CResource.GetResource("SearchKey_Ghi")                         '"g-i, G-I"
            mySearchKey(TreeItem_PrefixSetting) = Library.CResource.GetResource("SearchKey_Jkl")                       '"j-l, J-L"
            mySearchKey(TreeItem_BoxInfo) = Library.CResource.GetResource("SearchKey_Mno")                        '"m-o, M-O"
            mySearchKey(TreeItem_AdminSetting) = Library.CResource.GetResource("SearchKey_Prqs")                       '"p-s, P-S"
            mySearchKey(TreeItem_OnLineSupport) = Library.CResource.GetResource("SearchKey_Tuv")                        '"t-v, T-V"
            mySearchKey(TreeItem_Scan) = Library.CResource.GetResource("SearchKey_Wxyz")                       '"w-z, W-Z"
            mySearchKey(TreeItem_FaxRoot) = Library.CResource.GetResource("SearchKey_Other")                       '"その他"
            mySearchKey(TreeItem_FaxMultiLine2) = Library.CResource.GetResource("SearchKey_JpOther")         '"日本語その他"
            mySearchKey(TreeItem_SecurityRoot) = Library.CResource.GetResource("SearchKey_NoSetting")            '"Not set."

            myWellUse = Library.CResource.GetResource("WellUseON")                      '項目が重たくなる利用は設定をおすすめします.
            myEnabledMessage = Library.CResource.GetResource("Enabled")                     '"Enabled"
            myDisabledMessage = Library.CResource.GetResource("Disabled")                    '"Disabled"
            myOnMessage = Library.CResource.GetResource("Enable")                     '"Enable"
            myOffMessage = Library.CResource.GetResource("Disable")                    '"Disable"

            myBwPrint = Library.CResource.GetResource("EnableBwPrint")                  '"Enable B/W print"
            myColorPrint = Library.CResource.GetResource("EnableColorPrint")        '"Enable Color Print"
            myEnableCopy = Library.CResource.GetResource("EnableCopy")              '"Enable copy"
            myEnableScan = Library.CResource.GetResource("EnableScan")              '"Enable scan"
            myEnableFaxSend = Library.CResource.GetResource("EnableFaxSend")        '"Enable fax send"
            myEnableBox = Library.CResource.GetResource("EnableBox")                '"Enable Box"
            myEnablePrint = Library.CResource.GetResource("EnablePrint")              '"Enable print"
            myEnablePrintSend = Library.CResource.GetResource("EnablePrintSend")

            myColorSend = Library.CResource.GetResource("EnableColorSend")           '"Enable color send"
            myTotalLimit = Library.CResource.GetResource("TotalLimit")                '"Total"
            myBwLimit = Library.CResource.GetResource("BwLimit")                    '"B/W"
            myColorLimit = Library.CResource.GetResource("ColorLimit")              '"Color"

            myAllEnabled = Library.CResource.GetResource("All_Enabled")              '"All enable"
            myAllDisabled = Library.CResource.GetResource("All_Disabled")            '"All disable"
            myPartEnabled = Library.CResource.GetResource("Part_Enabled")            '"Partially enabled"
            myAddInitial = Library.CResource.GetResource("AddInitial")                '" (Initial Setting)"
            myQuoteMessage = Library.CResource.GetResource("Quote")                   '" ( )"
            myUnquoteMessage = Library.CResource.GetResource("Unquote")              '""
            myCanRegistMessage = Library.CResource.GetResource("CanRegist")          '"Can be Registered"
            myCanNotRegistMessage = Library.CResource.GetResource("CanNotRegist")   '"Can not be Registered"

            'ADMINMENU追加
            myEnableScanToUSB = Library.CResource.GetResource("EnableScanToUSB")     '"Enable Scan To USB"
            myEnableAddressManualInput = Library.CResource.GetResource("EnableAddressManualInput") '"Enable Address Manual Input"
            myEnableFileUpload = Library.CResource.GetResource("EnableFileUpload")   '"Enable File Upload"
            myEnableFileDownload = Library.CResource.GetResource("EnableFileDownload") '"Enable File Download"

            'ユーザーロール
            myNoLimitSetting = Library.CResource.GetResource("No_Limit_Setting")    '"No Limit Setting"
            myFunctionEnabled = Library.CResource.GetResource("FunctionEnabled")    '"Function Enabled"
            myNoSetting = Library.CResource.GetResource("No_Setting")               '"No_Setting"

            ' Add 2013/01/29------------------------------
            'ON/OFF表示   （ユーザーロール等）
            myManageOn = Library.CResource.GetResource("ManageOn")                    '"Manage-On"
            myManageOff = Library.CResource.GetResource("ManageOff")                  '"Manage-Off"
            myFunctionOn = Library.CResource.GetResource("Function_On")               '"ON"
            myFunctionOff = Library.CResource.GetResource("Function_Off")             '"OFF"
            myFunctionFaxOnly = Library.CResource.GetResource("Function_FaxOnly")     '"Fax Only"
            myFunctionAuto = Library.CResource.GetResource("Function_Auto")           '"Auto"
            myFunctionSetting = Library.CResource.GetResource("Function_Setting")     '"Setting"
            myFunctionNoSetting = Library.CResource.GetResource("Function_NoSetting") '"No_Setting"
            myFunctionBlackOnly = Library.CResource.GetResource("Function_BlackOnly") '"Black Only"

            'パスワードポリシー
            myProhibition = Library.CResource.GetResource("Prohibition")              '"Prohibition"
            myStop = Library.CResource.GetResource("Stop")                            '"Stop"
            myNonStop = Library.CResource.GetResource("NonStop")                      '"Non Stop"

            'LDAP認証のコネクション
            myConnectEnabled = Library.CResource.GetResource("ConnectEnabled")       '"Connect enabled"
            myConnectDisabled = Library.CResource.GetResource("ConnectDisabled")     '"Connect disabled"

            ' These use the same resource keys as myEditModeString(5) and myEditModeString(1). The
            ' error and edited markers therefore always show the same text as the Error and Update
            ' edit modes.
            myErrorResource = Library.CResource.GetResource("EditMode_Error") '"Error"
            myEditedResource = Library.CResource.GetResource("EditMode_Update") '"Update"

            myDoUseMessage = Library.CResource.GetResource("DoUse")                    '"DO use"
            myDoNotUseMessage = Library.CResource.GetResource("DoNotUse")              '"Do not use"
            myDoUse2Message = Library.CResource.GetResource("DoUse2")                  '"<DO use>"
            myDoNotUse2Message = Library.CResource.GetResource("DoNotUse2")            '"<Do not use>"

            'パスワード設定
            myEnablePassword = Library.CResource.GetResource("EnablePassword")        '"Enable Password"
            myDisablePassword = Library.CResource.GetResource("DisablePassword")      '"Disable Password"

            'V4対応
            'Boxセッティング
            myBoxAttributePublic = Library.CResource.GetResource("BoxAttribute_Public")                    '"Public"
            myBoxAttributePrivate = Library.CResource.GetResource("BoxAttribute_Private")                '"Private"
            myBoxAttributePrivateAndPublic = Library.CResource.GetResource("BoxAttribute_PrivateAndPublic")        '"Private & Public"
            myBoxAttributeAllAttribute = Library.CResource.GetResource("BoxAttribute_AllAttribute")                '"All Attributes"
            myBoxAttributeGroup = Library.CResource.GetResource("BoxAttribute_Group")                '"Group"
            myBoxAttributeGroupAndPublic = Library.CResource.GetResource("BoxAttribute_GroupAndPublic")        '"Group & Public"
            myBoxAttributeGroupAndPrivate = Library.CResource.GetResource("BoxAttribute_GroupAndPrivate")        '"Group & Private"

            'IP/Macアドレスフィルターのパケット
            myPacketAttributeDeny = Library.CResource.GetResource("PacketAttribute_Deny")         '"Deny"
            myPacketAttributeDisable = Library.CResource.GetResource("PacketAttribute_Disable")      '"Disable (Any)"
            myPacketAttributeEnable = Library.CResource.GetResource("PacketAttribute_Enable")       '"Enable (All)"
            myPacketAttributePermit = Library.CResource.GetResource("PacketAttribute_Permit")       '"Permit"
            myPacketAttributeReceive = Library.CResource.GetResource("PacketAttribute_Receive")      '"Receive"
            myPacketAttributeSend = Library.CResource.GetResource("PacketAttribute_Send")          '"Send"

            'BoxNo.のBoxタイプ
            myBoxTypeUser = Library.CResource.GetResource("BoxType_User")                     '"User"
            myBoxTypeRelay = Library.CResource.GetResource("BoxType_Relay")                     '"Relay"
            myBoxTypeBulletinBoard = Library.CResource.GetResource("BoxType_BulletinBoard")             '"Bulletin Board"

            'プログラムキーの製本タイプ
            myBookCopyTypeNameBook = Library.CResource.GetResource("BookCopyType_Book")             '"Book"
            myBookCopyTypeNameDivide = Library.CResource.GetResource("BookCopyType_Divide")             '"Divide"
            myBookCopyTypeNameFront = Library.CResource.GetResource("BookCopyType_FrontCover")             '"Front cover"
            myBookCopyTypeNameFrontRear = Library.CResource.GetResource("BookCopyType_FrontRearCover")             '"Front & rear covers"

            'プログラムキーの製本仕上がり/ページコピーのbindなし
            myBookCopyBindNameRight = Library.CResource.GetResource("BookCopyBind_Right")             '"Right"
            myBookCopyBindNameLeft = Library.CResource.GetResource("BookCopyBind_Left")             '"Left"
            myPageCopyBindNameRight = Library.CResource.GetResource("PageCopyBind_Right")             '"Right"
            myPageCopyBindNameLeft = Library.CResource.GetResource("PageCopyBind_Left")             '"Left"

            'bindのBind方向
            myBindDirectionNameTop = Library.CResource.GetResource("Bind_Top")             '"Bind side top"
            myBindDirectionNameRight = Library.CResource.GetResource("Bind_Right")             '"Bind side right"
            myBindDirectionNameLeft = Library.CResource.GetResource("Bind_Left")             '"Bind side left"
            myBindDirectionNameTopBottom = Library.CResource.GetResource("Bind_TopBottom")             '"Bind side top & bottom"
            myBindDirectionNameLeftRight = Library.CResource.GetResource("Bind_LeftRight")             '"Bind side left & right"

            myDirectionNameTop = Library.CResource.GetResource("Direction_Top")             '"top"
            myDirectionNameRight = Library.CResource.GetResource("Direction_Right")             '"right"
            myDirectionNameLeft = Library.CResource.GetResource("Direction_Left")             '"left"
            myDirectionNameBottom = Library.CResource.GetResource("Direction_Bottom")             '"bottom"

            myPerPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE")            '出力単位（1枚のメールを分割）
            myAllPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE")        '出力単位（ページ一括で複数メール）
            mySeparationPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_SEPARATIONPAGE")       '出力単位（1ページ1メール）
            myAttachAll = Library.CResource.GetResource("ATTACHMENT_MODE_ALL")                      '添付単位（すべてを添付）
            myAttachOnebyOne = Library.CResource.GetResource("ATTACHMENT_MODE_ONEBYONE")              '添付単位（1ページ1ファイル）

            '2018/05/28 TASK-001 add start
            'ADF片面/片面スキャン,両面スキャン
            myBothSide = Library.CResource.GetResource("Duplex_BothSide")         '用紙の両面
            myOneSide = Library.CResource.GetResource("Duplex_OneSide")          '用紙の片面
            '2018/05/28 TASK-001 add end

            myCoverDuplex = Library.CResource.GetResource("ColumnName_CoverDuplex") '表紙への片面/両面  

            'プルプリント スプレッド用割り込みスキャン
            mySpecialOriginMixed = Library.CResource.GetResource("SpacialOrigin_MixedOrigin") 'プルプリント:スプレット用割込スキャン設定:混在原稿できない
            mySpecialOriginNone = Library.CResource.GetResource("SpacialOrigin_None") 'プルプリント:スプレット用割込スキャン設定:なし

            '---------------------------------------------
            'ListColumnのセット
            CreateListColumn(_DeviceInfo)

            myAdminErrorList = New MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection

            'Add 2013/01/29------------------------------
            '曜日
            myWeekDayName(0) = Library.CResource.GetResource("WeekDay_Sun")
            ' Index 0, set just above, is Sunday, which lines up with the DayOfWeek enumeration. A
            ' date's CInt(DayOfWeek) can therefore index this array directly, giving 0 to 6.
            myWeekDayName(1) = Library.CResource.GetResource("WeekDay_Mon")
            myWeekDayName(2) = Library.CResource.GetResource("WeekDay_Tue")
            myWeekDayName(3) = Library.CResource.GetResource("WeekDay_Wed")
            myWeekDayName(4) = Library.CResource.GetResource("WeekDay_Thr")
            myWeekDayName(5) = Library.CResource.GetResource("WeekDay_Fri")
            myWeekDayName(6) = Library.CResource.GetResource("WeekDay_Sat")

            myStartRunning = Library.CResource.GetResource("StartRunning") '2013/03/07

            ' Both flags start False, so a new instance reports no admin edits and no admin error
            ' until something sets them.
            myAdminSettingEdited = False                    'Default
            myAdminSettingOnError = False

            '現在日付
            myRunSettingDispYear = Date.Today.Year          'First Setting Year
            ' Like the year above, this is read once from the local clock at construction. The
            ' displayed year and month do not follow the date if it changes while the object
            ' lives.
            myRunSettingDispMonth = Date.Today.Month        'First Setting Month

            'CVS出力文字列
            'Authentication server setting
            myServerType(0) = Library.CResource.GetResource("AuthServer_ActiveDirectory")
            ' Four server types in fixed order, indices 0 to 3. The array was sized for exactly
            ' four, so adding a type means raising the bound in the allocation at the top.
            myServerType(1) = Library.CResource.GetResource("AuthServer_Ldap")
            myServerType(2) = Library.CResource.GetResource("AuthServer_Ntlm")
            myServerType(3) = Library.CResource.GetResource("AuthServer_Ntlmv2")

            myMailReceiveSmtp_SslTypeOff = Library.CResource.GetResource("MailReceiveSmtp_SslTypeOff")
            myMailReceiveSmtp_SslTypeSslOnly = Library.CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly")
            myMailReceiveSmtp_SslTypeSslBoth = Library.CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth")

            '否認
            myDisapproval = Library.CResource.GetResource("Disapproval")               '"Disapproval"
            myPermission = Library.CResource.GetResource("Permission")                '"Permission"
            myWebBrowserPermission = Library.CResource.GetResource("WebBrowserPermission")                 '"WebBrowserPermission"
            ' 2019/01/30 TASK-002 add start
            myEncodeMessage = Library.CResource.GetResource("EncodeMessage")            ' "暗号化"
            myNotEncodeMessage = Library.CResource.GetResource("NotEncodeMessage")      ' "未使用"
            myLimitsMessage = Library.CResource.GetResource("LimitsMessage")            '"制限"
            myNotLimitsMessage = Library.CResource.GetResource("NotLimitsMessage")      '"制限しない"
            myControlsMessage = Library.CResource.GetResource("ControlsMessage")        '"制御"
            myNotControlsMessage = Library.CResource.GetResource("NotControlsMessage")  '"制御しない"
            myChangedMessage = Library.CResource.GetResource("ChangedMessage")
            myNotChangedMessage = Library.CResource.GetResource("NotChangedMessage")
            myInitMessage = Library.CResource.GetResource("InitMessage")
            myNonIntervalMessage = Library.CResource.GetResource("NonIntervalMessage")      ' "(未設定)","(No set)","(no réglée)","(keine Einstellung)", "(non impostato)", "(ingen inställning)", "(Não configurado)", "(geen instelling)", "(无设置)", "(無設定)", "(Нет настройки)", "(Nav iestatīts)","(Nėra nustatymo)", "(Ingen innstilling)"
            myIntervalMessage = Library.CResource.GetResource("IntervalMessage")
            ' 2019/01/30 TASK-002 add end
            '2018/08/10 TASKT-001 add start
            myManageOnCardID = Library.CResource.GetResource("GetUserNameCardID")        ' "ICカードID"
            myManageOnUserNameAttribute = Library.CResource.GetResource("GetUserNameAttribute")      ' "ログインID"
            '2018/08/10 TASKT-001 add end

            'TASK-002 add start
            myOverwriteMessage = Library.CResource.GetResource("Overwrite")      '上書き" ,"Overwrite" ,"Remplacer" ,"Überschreiben", "Overwrite", "Overwrite" ,"Sobrescrever","Overschrijven","覆盖", "上書き", "Перезапись","Paraksta pārrakstīšana","Overskrive","Перезаписать"
            myNoOverwriteMessage = Library.CResource.GetResource("NoOverwrite")      '上書きしない", "Do not Overwrite", "Ne pas remplacer", "Nicht überschreiben", "Non sovrascrivere", "Overskrive ikke", "Não sobrescrever", "Niet overschrijven", "禁止覆盖", "上書きしない", "Не перезаписывать", "Neparakstīt pārrakstīšana", "Ikke overskrev", "Не перезаписывать"
            ' TASK-002 add end

            If (IconImageLst Is Nothing) Then
                ' The list is only created when none exists yet. If it is already set, its current
                ' size and images are kept as they are.
                IconImageLst = New ImageList
                ' Width and height both come from TreeItem_TimeCompensation, so every icon is
                ' square. ImageList rejects a size below 1 or above 256 with ArgumentException.
                IconImageLst.ImageSize = New System.Drawing.Size(TreeItem_TimeCompensation, TreeItem_TimeCompensation)
            End If

            '2018/05/28 TASK-001 add start
            myAuthServerReConnectLogin = Library.CResource.GetResource("NonIntervalMessage")
            ' The login label just above reuses the NonIntervalMessage key, so it always has the
            ' same text as myNonIntervalMessage.
            myAuthServerReConnectTime = Library.CResource.GetResource("IntervalTimeMessage")
            '2018/05/28 TASK-001 add end
        End Sub
    End Class
End Namespace
