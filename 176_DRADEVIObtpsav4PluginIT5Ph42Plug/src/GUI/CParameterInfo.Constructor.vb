' Builds a CParameterInfo for one device. It stores the device-management info, message-box title
' and data and help folder paths, then calls CreateParameter, then loads display text through
' CResource.GetResource by key. The text goes into fixed-index label arrays (edit modes, send
' modes, search keys, weekdays, server types) and into many single-string fields. The constructor
' also builds list columns from the passed device object through CreateListColumn and starts a new
' empty admin error collection. It clears the edited and error flags, sets the run-setting display
' to the current year and month, and creates the icon ImageList when none exists. Every label is
' read once during construction, so a resource change shows up only in an instance built
' afterwards.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Common.FindResult
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library.UserData

Namespace GUI

    Partial Public Class CParameterInfo

        ''' <summary>
        ''' One flag per tree node for indexes 0 to 116, which is 117 entries because a VB array
        ''' bound is the highest index, not the count; all start False, and the constructor never
        ''' sets them.
        ''' </summary>
        Private myIsErrorNode(116) As Boolean
        ''' <summary>
        ''' Has the same 117 slots as myIsErrorNode, so both can be indexed by the same node number;
        ''' all start False.
        ''' </summary>
        Private myIsEditedNode(116) As Boolean
        ''' <summary>
        ''' Eight slots, indexes 0 to 7, and the constructor fills each one: add, update, delete,
        ''' unregistered, registered, error, duplicate, and empty packet filter data.
        ''' </summary>
        Private myEditModeString(7) As String
        ''' <summary>
        ''' The upper bound is TreeItem_BoxInfo - 1, so every index the constructor writes must be
        ''' below TreeItem_BoxInfo, or that assignment throws IndexOutOfRangeException; this covers
        ''' the literal 0 to 9 and the TreeItem_ constants used as indexes.
        ''' </summary>
        Private mySendModeString(TreeItem_BoxInfo - 1) As String
        ''' <summary>
        ''' Three slots: scan at 0, fax at 1 and the do-not-care label at 2.
        ''' </summary>
        Private mySendGroupString(2) As String
        ''' <summary>
        ''' Two slots: 0 holds the monochrome device label and 1 the color device label.
        ''' </summary>
        Private myTargetModelString(1) As String
        ''' <summary>
        ''' The upper bound is TreeItem_PowerManageRoot - 1; the constructor writes 0 to 9 and then
        ''' TreeItem_ constants up to TreeItem_SecurityRoot, and all of them must fit inside that
        ''' bound.
        ''' </summary>
        Private mySearchKey(TreeItem_PowerManageRoot - 1) As String
        ''' <summary>
        ''' Four slots, 0 to 3, filled with the authentication server labels near the end of the
        ''' constructor.
        ''' </summary>
        Private myServerType(3) As String
        ''' <summary>
        ''' Starts as an empty string rather than Nothing; the constructor leaves it unchanged.
        ''' </summary>
        Private myFindKeyWord As String = ""
        ''' <summary>
        ''' Seven slots running from Sunday at 0 to Saturday at 6, the same numbering as
        ''' System.DayOfWeek, so a DayOfWeek value converted to Integer selects its own name.
        ''' </summary>
        Private myWeekDayName(6) As String
        ''' <summary>
        ''' Starts False, and the constructor does not change it.
        ''' </summary>
        Private myUserTrackBoxDeleteON As Boolean = False
        ''' <summary>
        ''' The String.Empty defaults on this field and the next are replaced in the constructor by
        ''' the GetUserNameCardID and GetUserNameAttribute texts.
        ''' </summary>
        Private myManageOnCardID As String = String.Empty
        Private myManageOnUserNameAttribute As String = String.Empty

        '----------------------------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------------------------
        Public Sub New(_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       _MessageBoxTitle As String, _
                       _DataFolderPath As String, _
                       _HelpFolderPath As String, _
                       _DeviceInfo As Global.DRADEVIO.bt.psa.v4.DataObjectV613.CDevice)
            'パラメーターの生成
            myDeviceManagementInfo = _DeviceManagementInfo
            ' These fields and myDeviceManagementInfo just above are assigned before
            ' CreateParameter runs, so any read of them from that point on sees the caller's
            ' values; _DeviceInfo is not stored and is only passed to CreateListColumn.
            myMessageBoxTitle = _MessageBoxTitle
            myDataFolderPath = _DataFolderPath
            myHelpFolderPath = _HelpFolderPath

            ' Runs after the four fields are set but before any label below is loaded, so at this
            ' point every label array and string field still holds its default value.
            Me.CreateParameter()

            '編集モード名の追加
            myEditModeString(0) = CResource.GetResource("EditMode_Add")                             '新規
            myEditModeString(1) = CResource.GetResource("EditMode_Update")                          '編集済み
            myEditModeString(2) = CResource.GetResource("EditMode_Delete")                          '削除
            myEditModeString(3) = CResource.GetResource("EditMode_Unregistered")                    '未登録
            myEditModeString(4) = CResource.GetResource("EditMode_Registered")                      '登録済み
            myEditModeString(5) = CResource.GetResource("EditMode_Error")                           'エラー
            myEditModeString(6) = CResource.GetResource("EditMode_Duplicate")                       '重複
            ' Index 7 is the last slot of the eight-entry array; adding an edit mode also means
            ' raising the bound in the declaration of myEditModeString.
            myEditModeString(7) = CResource.GetResource("EditMode_EmptyPacketFilterData")           '[3.00PH4]追加
            '送信モード文字列取得
            mySendModeString(0) = CResource.GetResource("SendMode_None")                            'なし
            mySendModeString(1) = CResource.GetResource("SendMode_Email")                           'Email
            mySendModeString(2) = CResource.GetResource("SendMode_Smb")                             'SMB
            mySendModeString(3) = CResource.GetResource("SendMode_Box")                             'BOX
            mySendModeString(4) = CResource.GetResource("SendMode_Ifax")                            'IFAX
            mySendModeString(5) = CResource.GetResource("SendMode_Fax")                             'FAX
            mySendModeString(6) = CResource.GetResource("SendMode_Abbr")                            '短縮
            mySendModeString(7) = CResource.GetResource("SendMode_GroupAbbr")                       'グループ短縮
            mySendModeString(8) = CResource.GetResource("SendMode_UniversalSend")                   'UniversalSend
            mySendModeString(9) = CResource.GetResource("SendMode_Ftp")                             '[3.00PH4]追加  
            ' From here on the indexes are TreeItem_ constants instead of literals, so each
            ' label's slot depends on the constant's value; if a constant equals one of 0 to 9 or
            ' another constant, the later assignment overwrites the earlier label.
            mySendModeString(TreeItem_ProgramKeySetting) = CResource.GetResource("SendMode_NoRegistered")           '[4.00]登録無し
            mySendModeString(TreeItem_TitleSetting) = CResource.GetResource("SendMode_SipFax")      '[4.00]追加    
            mySendModeString(TreeItem_TextSetting) = CResource.GetResource("SendMode_IPAddressFax") '[4.00]追加 
            mySendModeString(TreeItem_PrefixSetting) = CResource.GetResource("SendMode_WebDav")      '[4.00]追加   
            '送信機能文字列取得
            mySendGroupString(0) = CResource.GetResource("SendGroup_Scan")                          'スキャン
            mySendGroupString(1) = CResource.GetResource("SendGroup_Fax")                           'FAX
            mySendGroupString(2) = CResource.GetResource("SendGroup_DoNotCare")                     '関係なし
            'ユーザー登録対象機種取得
            myTargetModelString(0) = CResource.GetResource("DeviceType_Monochrome")                 'モノクロ
            myTargetModelString(1) = CResource.GetResource("DeviceType_Color")                      'カラー

            '検索キー取得
            mySearchKey(0) = CResource.GetResource("SearchKey_Aa")                                  'あ
            ' Indexes 0 to 9 hold the kana-row search keys in row order, ending with the ASCII key
            ' at 9.
            mySearchKey(1) = CResource.GetResource("SearchKey_Ka")                                  'か
            mySearchKey(2) = CResource.GetResource("SearchKey_Sa")                                  'さ
            mySearchKey(3) = CResource.GetResource("SearchKey_Ta")                                  'た
            mySearchKey(4) = CResource.GetResource("SearchKey_Na")                                  'な
            mySearchKey(5) = CResource.GetResource("SearchKey_Ha")                                  'は
            mySearchKey(6) = CResource.GetResource("SearchKey_Ma")                                  'ま
            mySearchKey(7) = CResource.GetResource("SearchKey_Ya")                                  'や
            mySearchKey(8) = CResource.GetResource("SearchKey_RaWa")                                'らわ
            mySearchKey(9) = CResource.GetResource("SearchKey_Ascii")                               'ｱｽｷｰ

            ' As with mySendModeString, the TreeItem_ constants decide where these Latin-letter
            ' group keys and the following other, JIS-other and no-setting keys are stored.
            mySearchKey(TreeItem_ProgramKeySetting) = CResource.GetResource("SearchKey_Abc")        'ABC
            mySearchKey(TreeItem_TitleSetting) = CResource.GetResource("SearchKey_Def")             'DEF
            mySearchKey(TreeItem_TextSetting) = CResource.GetResource("SearchKey_Ghi")              'GHI
            mySearchKey(TreeItem_PrefixSetting) = CResource.GetResource("SearchKey_Jkl")            'JKL
            mySearchKey(TreeItem_BoxInfo) = CResource.GetResource("SearchKey_Mno")                  'MNO
            mySearchKey(TreeItem_AdminSetting) = CResource.GetResource("SearchKey_Prqs")            'PRQS
            mySearchKey(TreeItem_OnLineSupport) = CResource.GetResource("SearchKey_Tuv")            'TUV
            mySearchKey(TreeItem_Scan) = CResource.GetResource("SearchKey_Wxyz")                    'WXYZ
            mySearchKey(TreeItem_FaxRoot) = CResource.GetResource("SearchKey_Other")                'その他
            mySearchKey(TreeItem_FaxMultiLine2) = CResource.GetResource("SearchKey_JpOther")        'その他（JIS）
            '6.11 対応(『セキュリティ』追加)
            mySearchKey(TreeItem_SecurityRoot) = CResource.GetResource("SearchKey_NoSetting")       '#未設定

            myWellUse = CResource.GetResource("WellUseON")  '"Enableの色アイコン"
            myEnabledMessage = CResource.GetResource("Enabled") '"Enabled"
            myDisabledMessage = CResource.GetResource("Disabled")   '"Disabled"
            myOnMessage = CResource.GetResource("Enable")     '"Enable"
            myOffMessage = CResource.GetResource("Disable")   '"Disable"
            myBwPrint = CResource.GetResource("EnableBwPrint")                       '"モノクロプリント可能"
            myColorPrint = CResource.GetResource("EnableColorPrint")                 '"カラープリント可能"
            myEnableCopy = CResource.GetResource("EnableCopy")                       '"コピー実行可能"
            myEnableScan = CResource.GetResource("EnableScan")                       '"スキャン実行可能"
            myEnableFaxSend = CResource.GetResource("EnableFaxSend")                 '"FAX送信実行可能"
            myEnableBox = CResource.GetResource("EnableBox")                         '"BOX操作"
            myEnablePrint = CResource.GetResource("EnablePrint")                     '"印刷"
            myEnablePrintSend = CResource.GetResource("EnablePrintSend")             '"<PSLV403>送受信"
            myColorSend = CResource.GetResource("EnableColorSend")             '"<PSLV412>カラー送信"

            myTotalLimit = CResource.GetResource("TotalLimit")                       '"全カウンタ値制限"
            myBwLimit = CResource.GetResource("BwLimit")                             '"モノクロカウンタ値制限"
            myColorLimit = CResource.GetResource("ColorLimit")                       '"カラーカウンタ値制限"

            myAllEnabled = CResource.GetResource("All_Enabled")                      '"全機能有効"
            myAllDisabled = CResource.GetResource("All_Disabled")                    '"全機能無効"
            myPartEnabled = CResource.GetResource("Part_Enabled")                    '"一部機能有効"

            myAddInitial = CResource.GetResource("AddInitial")                       '"{0}(未設定)"

            myQuoteMessage = CResource.GetResource("Quote")                          '"使用有り"
            myUnquoteMessage = CResource.GetResource("Unquote")                      '"使用無し"

            myCanRegistMessage = CResource.GetResource("CanRegist")                  '"登録可能"
            myCanNotRegistMessage = CResource.GetResource("CanNotRegist")            '"登録不可"

            myEnableScanToUSB = CResource.GetResource("EnableScanToUSB")             '"USBメモリへの保存実行可能"

            myEnableAddressManualInput = CResource.GetResource("EnableAddressManualInput")           '"アドレス手入力実行不可"
            myEnableFileUpload = CResource.GetResource("EnableFileUpload")                           '"ファイルアップロード実行不可"
            myEnableFileDownload = CResource.GetResource("EnableFileDownload")                       '"ファイルダウンロード実行不可"

            myNoLimitSetting = CResource.GetResource("No_Limit_Setting")             '"No_Limit_Setting"
            myFunctionEnabled = CResource.GetResource("FunctionEnabled")
            myNoSetting = CResource.GetResource("No_Setting")
            '追加 SMB/FTP
            myManageOn = CResource.GetResource("ManageOn")            '"ManageOn"
            myManageOff = CResource.GetResource("ManageOff")          '"ManageOff"

            '追加 Fax有効/無効
            myFunctionOn = CResource.GetResource("Function_On")                      '"Function_On"
            myFunctionOff = CResource.GetResource("Function_Off")                    '"Function_Off"
            myFunctionFaxOnly = CResource.GetResource("Function_FaxOnly")            '"Fax On(内線無し)"
            myFunctionAuto = CResource.GetResource("Function_Auto")                  '"Function_Auto"
            myFunctionSetting = CResource.GetResource("Function_Setting")            '"Function_Setting"
            myFunctionNoSetting = CResource.GetResource("Function_NoSetting")        '"Function_NoSetting" PS対応
            myFunctionBlackOnly = CResource.GetResource("Function_BlackOnly")        '"FunctionBlackOnly"

            'Prohibition/Stop/NonStop 追加対応
            myProhibition = CResource.GetResource("Prohibition")       '"Prohibition"
            myStop = CResource.GetResource("Stop")                     '"Stop"
            myNonStop = CResource.GetResource("NonStop")               '"NonStop"

            '追加 外部連携の登録 通信設定対応
            myConnectEnabled = CResource.GetResource("ConnectEnabled")                '"通信可"
            myConnectDisabled = CResource.GetResource("ConnectDisabled")              '"通信不可"

            ' These use the same keys as myEditModeString(5) and myEditModeString(1), so they
            ' always hold the same text as those slots.
            myErrorResource = CResource.GetResource("EditMode_Error")                       '"エラー"
            myEditedResource = CResource.GetResource("EditMode_Update")        '"編集済み"

            myDoUseMessage = CResource.GetResource("DoUse")                  '有効
            myDoNotUseMessage = CResource.GetResource("DoNotUse")            '無効
            myDoUse2Message = CResource.GetResource("DoUse2")                'Adjust
            myDoNotUse2Message = CResource.GetResource("DoNotUse2")          'Reset
            myEnablePassword = CResource.GetResource("EnablePassword")       'パスワードあり
            myDisablePassword = CResource.GetResource("DisablePassword")     'パスワードなし

            ' Seven box-attribute labels: public, private, group, the three pairings of these, and
            ' an all-attributes label.
            myBoxAttributePublic = CResource.GetResource("BoxAttribute_Public")               '"公開"
            myBoxAttributePrivate = CResource.GetResource("BoxAttribute_Private")             '"秘密"
            myBoxAttributePrivateAndPublic = CResource.GetResource("BoxAttribute_PrivateAndPublic")    '"秘密と公開"
            myBoxAttributeAllAttribute = CResource.GetResource("BoxAttribute_AllAttribute")   '"すべての属性"
            myBoxAttributeGroup = CResource.GetResource("BoxAttribute_Group")             '"グループ"
            myBoxAttributeGroupAndPublic = CResource.GetResource("BoxAttribute_GroupAndPublic")             '"グループと公開"
            myBoxAttributeGroupAndPrivate = CResource.GetResource("BoxAttribute_GroupAndPrivate")             '"グループと秘密"

            '追加 SMB/FTP
            'PacketAttribute(属性)
            myPacketAttributeDeny = CResource.GetResource("PacketAttribute_Deny")             '拒否
            myPacketAttributeDisable = CResource.GetResource("PacketAttribute_Disable")       '無効
            myPacketAttributeEnable = CResource.GetResource("PacketAttribute_Enable")         '許可
            myPacketAttributePermit = CResource.GetResource("PacketAttribute_Permit")         '許諾
            myPacketAttributeReceive = CResource.GetResource("PacketAttribute_Receive")       '受信
            myPacketAttributeSend = CResource.GetResource("PacketAttribute_Send")             '送信


            '追加 BoxParameter
            'boxType
            myBoxTypeUser = CResource.GetResource("BoxType_User")                                           'ユーザーボックス
            myBoxTypeRelay = CResource.GetResource("BoxType_Relay")                                         '中継ボックス
            myBoxTypeBulletinBoard = CResource.GetResource("BoxType_BulletinBoard")                         '掲示板
            'add 追加 BindParameter
            'BookCopyType(製本種類）
            myBookCopyTypeNameBook = CResource.GetResource("BookCopyType_Book")                             '製本
            myBookCopyTypeNameDivide = CResource.GetResource("BookCopyType_Divide")                         '冊子分割
            'CoverInsertType
            myBookCopyTypeNameFront = CResource.GetResource("BookCopyType_FrontCover")                      '表紙挿入
            myBookCopyTypeNameFrontRear = CResource.GetResource("BookCopyType_FrontRearCover")              '表紙裏表紙挿入

            'BookCopyBindType（ 製本綴じ方向）
            myBookCopyBindNameRight = CResource.GetResource("BookCopyBind_Right")                           'OutputBindLebelRight
            myBookCopyBindNameLeft = CResource.GetResource("BookCopyBind_Left")                             'OutputBindLebelLeft
            'BindDirection(とじしろの位置)
            myPageCopyBindNameRight = CResource.GetResource("PageCopyBind_Right")                           'OutputBindLebelRight
            myPageCopyBindNameLeft = CResource.GetResource("PageCopyBind_Left")                             'OutputBindLebelLeft

            ' Five bind-direction labels, two of them combined (top-bottom and left-right); the
            ' Direction_ labels below are a separate set of four that adds bottom and has no
            ' combined directions.
            myBindDirectionNameTop = CResource.GetResource("Bind_Top")
            myBindDirectionNameRight = CResource.GetResource("Bind_Right")                     '右
            myBindDirectionNameLeft = CResource.GetResource("Bind_Left")
            myBindDirectionNameTopBottom = CResource.GetResource("Bind_TopBottom")
            myBindDirectionNameLeftRight = CResource.GetResource("Bind_LeftRight")             '左右

            'Direction（中綴じ方向）
            myDirectionNameTop = CResource.GetResource("Direction_Top")                       '上
            myDirectionNameRight = CResource.GetResource("Direction_Right")                   '右
            myDirectionNameLeft = CResource.GetResource("Direction_Left")                     '左
            myDirectionNameBottom = CResource.GetResource("Direction_Bottom")                 '下

            'ユーザー設定受け付け処理
            myPerPage = CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "")          'ページ単位で送信
            ' From here on most lookups use the three-argument GetResource overload with two empty
            ' strings, and the result is stored the same way as with the one-argument calls.
            myAllPage = CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "")          '全てのページをまとめて送信
            mySeparationPage = CResource.GetResource("OUTPUT_PAGE_MODE_SEPARATIONPAGE", "", "")    '部単位で送信
            'Attach
            myAttachAll = CResource.GetResource("ATTACHMENT_MODE_ALL", "", "")            '全てのページをまとめて添付 
            myAttachOnebyOne = CResource.GetResource("ATTACHMENT_MODE_ONEBYONE", "", "")       'ページ単位で添付

            ' Two duplex labels, both sides and one side; the cover-duplex column name is loaded
            ' next into its own field.
            myBothSide = CResource.GetResource("Duplex_BothSide", "", "")
            myOneSide = CResource.GetResource("Duplex_OneSide", "", "")
            'CoverDuplexの追加
            myCoverDuplex = CResource.GetResource("ColumnName_CoverDuplex", "", "")

            mySpecialOriginMixed = CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")
            mySpecialOriginNone = CResource.GetResource("SpacialOrigin_None", "", "")

            'リストのカラム生成
            CreateListColumn(_DeviceInfo)

            '設定時のエラーリストを生成
            myAdminErrorList = New MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
            '日付の配列に値を設定
            myWeekDayName(0) = CResource.GetResource("WeekDay_Sun")                           '日
            ' Before this point CreateListColumn has already received _DeviceInfo, and
            ' myAdminErrorList has been set to a new collection, so each instance starts with its
            ' own empty error list.
            myWeekDayName(1) = CResource.GetResource("WeekDay_Mon")                           '月
            myWeekDayName(2) = CResource.GetResource("WeekDay_Tue")                           '火
            myWeekDayName(3) = CResource.GetResource("WeekDay_Wed")                           '水
            myWeekDayName(4) = CResource.GetResource("WeekDay_Thr")                           '木
            myWeekDayName(5) = CResource.GetResource("WeekDay_Fri")                           '金
            myWeekDayName(6) = CResource.GetResource("WeekDay_Sat")                           '土

            myStartRunning = CResource.GetResource("StartRunning")                           '運転を開始

            ' Both flags are cleared here, so a new instance starts with no edited state and no
            ' error state.
            myAdminSettingEdited = False
            myAdminSettingOnError = False

            ' DateTime.Today has no time part; its year and month are stored separately so the
            ' run-setting display opens on the current month.
            myRunSettingDispYear = System.DateTime.Today.Year
            myRunSettingDispMonth = System.DateTime.Today.Month

            'Ver4.8.1[3.00PH3]認証方式に応じて追加
            myServerType(0) = CResource.GetResource("AuthServer_ActiveDirectory")              'ActiveDirectory
            ' Fixed order: 0 Active Directory, 1 LDAP, 2 NTLM, 3 NTLMv2; code that turns a
            ' server-type number into text through this array depends on that order.
            myServerType(1) = CResource.GetResource("AuthServer_Ldap")                         'Ldap
            myServerType(2) = CResource.GetResource("AuthServer_Ntlm")                         'Ntlm
            myServerType(3) = CResource.GetResource("AuthServer_Ntlmv2")                       'Ntlmv2

            'メール（受信）SMTPにSSL/TLSを使用を追加
            myMailReceiveSmtp_SslTypeOff = CResource.GetResource("MailReceiveSmtp_SslTypeOff")
            myMailReceiveSmtp_SslTypeSslOnly = CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly")
            myMailReceiveSmtp_SslTypeSslBoth = CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth")

            myDisapproval = CResource.GetResource("Disapproval", "", "")             '許可しない
            myPermission = CResource.GetResource("Permission", "", "")               '許可

            myWebBrowserPermission = CResource.GetResource("WebBrowserPermission", "", "")

            ' Each PDF setting (encode, limits, controls) gets one label for setting it and one
            ' for clearing it, loaded as pairs.
            myEncodeMessage = CResource.GetResource("EncodeMessage", "", "")                 'PDFの暗号化を設定
            myNotEncodeMessage = CResource.GetResource("NotEncodeMessage", "", "")           'PDFの暗号化を解除
            myLimitsMessage = CResource.GetResource("LimitsMessage", "", "")                 'PDFの使用を制限
            myNotLimitsMessage = CResource.GetResource("NotLimitsMessage", "", "")           'PDFの使用を制限解除
            myControlsMessage = CResource.GetResource("ControlsMessage", "", "")             'PDFの利用を制御
            myNotControlsMessage = CResource.GetResource("NotControlsMessage", "", "")       'PDFの利用を制御解除
            myChangedMessage = CResource.GetResource("ChangedMessage", "", "")               '機器にて登録済みの値と異なります
            myNotChangedMessage = CResource.GetResource("NotChangedMessage", "", "")
            myInitMessage = CResource.GetResource("InitMessage", "", "")                     '機器にて指定されていない項目です
            ' These two use the one-argument overload, unlike the lines around them; the
            ' NonIntervalMessage key is read again at the end of the constructor for
            ' myAuthServerReConnectLogin.
            myNonIntervalMessage = CResource.GetResource("NonIntervalMessage")
            myIntervalMessage = CResource.GetResource("IntervalMessage")

            '機器にユーザー名とカードIDを登録する
            myManageOnCardID = CResource.GetResource("GetUserNameCardID", "", "")
            ' These replace the String.Empty values given in the field declarations, so after
            ' construction neither field is empty unless the resource text itself is empty.
            myManageOnUserNameAttribute = CResource.GetResource("GetUserNameAttribute", "", "")

            'AddressBook上書き対応
            myOverwriteMessage = CResource.GetResource("Overwrite", "", "")
            myNoOverwriteMessage = CResource.GetResource("NoOverwrite", "", "")

            'ImageList 生成
            If (IconImageLst Is Nothing) Then
                ' A new list is created only while IconImageLst is Nothing; if a list already
                ' exists, its images and size are left as they are.
                IconImageLst = New ImageList
                ' Width and height both take TreeItem_TimeCompensation, so the icons are square,
                ' with that many pixels on each side.
                IconImageLst.ImageSize = New Size(TreeItem_TimeCompensation, TreeItem_TimeCompensation)
            End If
            '[3.00PH3]追加 SMB認証再接続関連
            myAuthServerReConnectLogin = CResource.GetResource("NonIntervalMessage")
            ' myAuthServerReConnectLogin uses the same key as myNonIntervalMessage, so both hold
            ' the same text. myAuthServerReConnectTime uses IntervalTimeMessage, a different key
            ' from the IntervalMessage key behind myIntervalMessage.
            myAuthServerReConnectTime = CResource.GetResource("IntervalTimeMessage")
        End Sub
    End Class

End Namespace
