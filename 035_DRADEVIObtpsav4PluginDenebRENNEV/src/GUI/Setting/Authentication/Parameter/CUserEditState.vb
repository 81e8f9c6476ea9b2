' Holds one user's editing controls as a set of references: the password and mail text boxes, the
' track choice, one tick per function permission, the limit, box-limit and refer groups, the
' account-stop tick and the V7.1 extras further down. Every field and auto-property starts as a
' new control object, so a fresh instance returns Nothing from a getter only after a caller has
' assigned Nothing. The class does not read, check or link the controls. Callers bind them through
' the setters and read them back through the getters, and no order of calls is required.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace GUI.Setting.Authentication.Parameter
''' <summary>
''' ユーザーの操作オブジェクトの集合を保持する
''' </summary>
''' <remarks></remarks>
Public Class CUserEditState
    ''' <summary>
    ''' Each backing field gets its own new object when the instance is built. Replacing a field
    ''' through its property drops this class's reference to the object made here.
    ''' </summary>
    Private myPasswordText As New CTextBox
    Private myMailAddressText As New CTextBox
    ''' <summary>
    ''' The track field is a CComboBox, a choice from a list. The fields that follow are on/off
    ''' ticks.
    ''' </summary>
    Private myTrackCombo As New CComboBox
    ''' <summary>
    ''' The fields from here down to the USB-read field are one CCheckBox each, one per function
    ''' permission, and this class keeps no link between them.
    ''' </summary>
    Private myColorEnabledCheck As New CCheckBox
    Private myBwEnabledCheck As New CCheckBox
    Private myCopyEnabledCheck As New CCheckBox
    Private myScanEnabledCheck As New CCheckBox
    Private myFaxEnabledCheck As New CCheckBox
    Private myBoxEnabledCheck As New CCheckBox
    Private myPrintEnabledCheck As New CCheckBox
    Private myPrintSendEnabledCheck As New CCheckBox
    Private myColorSendEnabledCheck As New CCheckBox
    Private myScanToUSBEnabledCheck As New CCheckBox
    Private myEnableMobilePrint As New CCheckBox
    Private myEnableWebBrowser As New CCheckBox
    Private myEnableAuthDevice As New CCheckBox
    Private myEnableUsbRead As New CCheckBox
    ''' <summary>
    ''' The manual address input field is a CComboBox, not a tick, so its value is a chosen item
    ''' rather than on or off.
    ''' </summary>
    Private myAddressManualInputEnabled As New CComboBox

    ''' <summary>
    ''' The limit and box-limit groups are separate types, CLimitSetting and CBoxLimitSetting. Each
    ''' group is held whole, so a caller can swap it in one assignment.
    ''' </summary>
    Private myLimitSetting As New CLimitSetting
    Private myBoxLimitSetting As New CBoxLimitSetting

    ''' <summary>
    ''' The refer group and the account-stop tick are the last backing fields. The account-stop
    ''' field is exposed through the property named AccountStopSetting.
    ''' </summary>
    Private myReferSetting As New CReferSetting
    Private myAccountStop As New CCheckBox


    '-------------------------------------------------------------------------------
    '　機能：パスワード入力欄のCTextBoxオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：パスワード入力欄のオブジェクト
    '-------------------------------------------------------------------------------
    Public Property PasswordText() As CTextBox
        Get
            ' The getter returns whatever the field holds at that moment: the object made at
            ' construction, or the last value set.
            Return myPasswordText
        End Get
        Set(ByVal Value As CTextBox)
            ' The setter stores any value with no check, Nothing included. After a Nothing, every
            ' later read returns Nothing.
            myPasswordText = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：メールアドレス入力欄のCTextBoxオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：メールアドレス入力欄のオブジェクト
    '-------------------------------------------------------------------------------
    Public Property MailAddressText() As CTextBox
        Get
            Return myMailAddressText
        End Get
        Set(ByVal Value As CTextBox)
            ' The mail text box is held apart from the password one, so either can be replaced
            ' alone without touching the other.
            myMailAddressText = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：トラック選択肢のCComboBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：トラック選択肢のオブジェクト
    '-------------------------------------------------------------------------------
    Public Property TrackCombo() As CComboBox
        Get
            ' The track combo can be replaced like the text boxes. The setter is the only way to
            ' change which combo this state refers to.
            Return myTrackCombo
        End Get
        Set(ByVal Value As CComboBox)
            myTrackCombo = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：カラーコピーチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：カラーコピーチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ColorEnabledCheck() As CCheckBox
        Get
            Return myColorEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            ' Colour and black-and-white copy are two independent ticks here. Nothing in this
            ' class stops both from being set, or neither.
            myColorEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：白黒コピーチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：白黒コピーチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property BwEnabledCheck() As CCheckBox
        Get
            Return myBwEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myBwEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：コピーチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：コピーチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property CopyEnabledCheck() As CCheckBox
        Get
            ' The general copy tick is a separate field from the colour and black-and-white ticks
            ' above and is replaced on its own.
            Return myCopyEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myCopyEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：スキャンチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：スキャンチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ScanEnabledCheck() As CCheckBox
        Get
            Return myScanEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myScanEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：ＦＡＸチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：ＦＡＸチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property FaxEnabledCheck() As CCheckBox
        Get
            Return myFaxEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myFaxEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：文書チェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：ボックスチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property BoxEnabledCheck() As CCheckBox
        Get
            Return myBoxEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myBoxEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：プリントチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：プリントチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property PrintEnabledCheck() As CCheckBox
        Get
            Return myPrintEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myPrintEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：プリントチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：プリントチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property PrintSendEnabledCheck() As CCheckBox
        Get
            Return myPrintSendEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            ' The print-send tick is a separate field from the print tick, even though both carry
            ' the same header comment.
            myPrintSendEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：カラー転送チェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：CCheckBox
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Public Property ColorSendEnabledCheck() As CCheckBox
        Get
            Return myColorSendEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            ' As with every setter here, the assignment replaces the reference and keeps nothing
            ' of the previous tick.
            myColorSendEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：USB利用可能チェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：USB利用可能チェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ScanToUSBEnabledCheck() As CCheckBox
        Get
            Return myScanToUSBEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            ' The scan-to-USB tick and the USB-read tick further down are two separate fields.
            myScanToUSBEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：モバイル印刷チェックのCCheckBoxオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：モバイル印刷チェックのCCheckBoxオブジェクト
    '-------------------------------------------------------------------------------
    Public Property EnableMobilePrint() As CCheckBox
        Get
            Return myEnableMobilePrint
        End Get
        Set(ByVal Value As CCheckBox)
            myEnableMobilePrint = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：Webブラウザ設定のCCheckBoxオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：Webブラウザ設定のCCheckBoxオブジェクト
    '-------------------------------------------------------------------------------
    Public Property EnableWebBrowser() As CCheckBox
        Get
            Return myEnableWebBrowser
        End Get
        Set(ByVal Value As CCheckBox)
            myEnableWebBrowser = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：機器認証設定のCCheckBoxオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：機器認証設定のCCheckBoxオブジェクト
    '-------------------------------------------------------------------------------
    Public Property EnableAuthDevice() As CCheckBox
        Get
            Return myEnableAuthDevice
        End Get
        Set(ByVal Value As CCheckBox)
            myEnableAuthDevice = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：USBからの読み込み設定のCCheckBoxオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：USBからの読み込み設定のCCheckBoxオブジェクト
    '-------------------------------------------------------------------------------
    Public Property EnableUsbRead() As CCheckBox
        Get
            Return myEnableUsbRead
        End Get
        Set(ByVal Value As CCheckBox)
            myEnableUsbRead = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：アドレス手入力許可のCComboBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：アドレス手入力許可のCComboBoxオブジェクト
    '-------------------------------------------------------------------------------
    Public Property AddressManualInputEnabled() As CComboBox
        Get
            Return myAddressManualInputEnabled
        End Get
        Set(ByVal Value As CComboBox)
            ' This setter takes a CComboBox, matching the field's type.
            myAddressManualInputEnabled = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：上限設定集合のCLimitSettingオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：上限設定集合のCLimitSettingオブジェクト
    '-------------------------------------------------------------------------------
    Public Property LimitSetting() As CLimitSetting
        Get
            Return myLimitSetting
        End Get
        Set(ByVal Value As CLimitSetting)
            ' Replacing the whole limit group swaps every limit control at once, because the group
            ' is held as one object.
            myLimitSetting = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' ボックス上限設定集合のCLimitSettingオブジェクトにアクセスするプロパティを定義する
    ''' </summary>
    ''' <returns>ボックス上限設定集合のCLimitSettingオブジェクト</returns>
    ''' <remarks></remarks>
    '-------------------------------------------------------------------------------
    Public Property BoxLimitSetting() As CBoxLimitSetting
        Get
            ' The getter returns the CBoxLimitSetting field, a type kept separate from the
            ' CLimitSetting held by LimitSetting.
            Return myBoxLimitSetting
        End Get
        Set(ByVal Value As CBoxLimitSetting)
            myBoxLimitSetting = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：参照設定集合のCReferSettingオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：参照設定集合のCReferSettingオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ReferSetting() As CReferSetting
        Get
            Return myReferSetting
        End Get
        Set(ByVal Value As CReferSetting)
            ' The refer group is replaced as a whole, like the limit groups above.
            myReferSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' アカウント停止設定のCCheckBoxオブジェクトにアクセスするプロパティを定義する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AccountStopSetting() As CCheckBox
        Get
            Return myAccountStop
        End Get
        Set(ByVal Value As CCheckBox)
            ' This setter writes the field named myAccountStop.
            myAccountStop = Value
        End Set
    End Property

    ''' <summary>
    ''' The fields of the V7.1 user dialog besides those above: the PIN code, the delegated admin
    ''' rights, the copy and scan custom patterns, file upload and download, the second permission set
    ''' and the track synchronisation. Text and choice fields are CTextBox and CComboBox, ticks CCheckBox.
    ''' </summary>
    Public Property PINCode() As New CTextBox
    ''' <summary>
    ''' From here on each member is an auto-property whose hidden backing field is filled by its New
    ''' initializer. Like the fields above, each starts as a fresh control.
    ''' </summary>
    Public Property EmpowermentAuthorityAdminSetting() As New CCheckBox
    Public Property EmpowermentAuthorityBoxAdminSetting() As New CCheckBox
    ''' <summary>
    ''' The two custom-pattern ticks and the two pattern combos below are separate members. This
    ''' class keeps no link between a tick and its combo.
    ''' </summary>
    Public Property CopyCustomPatternEnable() As New CCheckBox
    Public Property ScanCustomPatternEnable() As New CCheckBox
    Public Property CopyCustomPattern() As New CComboBox
    Public Property ScanCustomPattern() As New CComboBox
    ''' <summary>
    ''' File upload and download are CComboBox choices, not ticks.
    ''' </summary>
    Public Property EnableFileUpload() As New CComboBox
    Public Property EnableFileDownload() As New CComboBox
    ''' <summary>
    ''' The second permission set covers copy, scan, fax, print and print-send from the first set,
    ''' but as CComboBox choices instead of CCheckBox ticks. It has no colour, black-and-white, box
    ''' or colour-send member.
    ''' </summary>
    Public Property CopyEnabledCheck2() As New CComboBox
    Public Property ScanEnabledCheck2() As New CComboBox
    Public Property FaxEnabledCheck2() As New CComboBox
    Public Property PrintEnabledCheck2() As New CComboBox
    Public Property PrintSendEnabledCheck2() As New CComboBox
    ''' <summary>
    ''' The track synchronisation member is a CCheckBox tick and the last member of the class.
    ''' </summary>
    Public Property SynchronizedTrackEnable() As New CCheckBox
End Class
End Namespace
