' Declares the fields of a Windows Forms dialog for editing user entries: its controls and the
' state its event handlers share. The controls cover footer buttons, user name, password and
' address boxes, Bw, Color and Total counter limits, a function limit checked list, and tabs for
' several card and biometric types. Edited and original user collections, a validator and two
' device lists carry data between handlers. Per-card Enable flags, tab index fields and tag
' strings identify each card type. Two sets of function limit index constants and shared lookup
' tables give each limit item a fixed integer position.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.DataCheck
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Drawing2D
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports System.ComponentModel
Imports System.Collections.Specialized

Namespace Wizard.user.editor

    ''' <summary>
    ''' ユーザー情報の編集画面機能
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class FUserEdit
        Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナーで生成されたコード "

        'コンポーネント デザイナーで必要です。
        Private components As System.ComponentModel.IContainer
        ''' <summary>
        ''' Every control is declared WithEvents so that methods with Handles clauses bind to
        ''' whatever control is assigned to the field. Assigning a different control to a field
        ''' moves those handlers to the new control.
        ''' </summary>
        Friend WithEvents pnlFooter As System.Windows.Forms.Panel
        Friend WithEvents lblNecessary As System.Windows.Forms.Label
        Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents lblUserName_Acs As System.Windows.Forms.Label
        Friend WithEvents txtUserName As System.Windows.Forms.TextBox
        Friend WithEvents lblPassword As System.Windows.Forms.Label
        Friend WithEvents txtPassword As System.Windows.Forms.TextBox
        Friend WithEvents chkEditPassword_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents tabUserData As System.Windows.Forms.TabControl
        Friend WithEvents tbpFunctionLimit As System.Windows.Forms.TabPage
        Friend WithEvents tbpCounterLimit As System.Windows.Forms.TabPage
        Friend WithEvents tbpCardTypeA As System.Windows.Forms.TabPage
        Friend WithEvents tbpCardTypeC As System.Windows.Forms.TabPage
        Friend WithEvents tbpAu101 As System.Windows.Forms.TabPage
        Friend WithEvents clbFunctionLimit As System.Windows.Forms.CheckedListBox
        Friend WithEvents lblFunctionLimist_Acs As System.Windows.Forms.Label
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents Label3 As System.Windows.Forms.Label
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents Label9 As System.Windows.Forms.Label
        Friend WithEvents Label10 As System.Windows.Forms.Label
        Friend WithEvents Label11 As System.Windows.Forms.Label
        Friend WithEvents Label12 As System.Windows.Forms.Label
        Friend WithEvents chkEditAddress_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents txtAddress As System.Windows.Forms.TextBox
        Friend WithEvents lblAddress As System.Windows.Forms.Label
        Friend WithEvents chkSync As System.Windows.Forms.CheckBox
        ''' <summary>
        ''' Bw, Color and Total each have a text box here, plus a matching _Acs checkbox and a
        ''' Current label. Code that handles one of the three usually has to handle the other two
        ''' the same way.
        ''' </summary>
        Friend WithEvents txtLimitBw As System.Windows.Forms.TextBox
        Friend WithEvents txtLimitColor As System.Windows.Forms.TextBox
        Friend WithEvents txtLimitTotal As System.Windows.Forms.TextBox
        Friend WithEvents chkLimitBw_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents chkLimitColor_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents chkLimitTotal_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents lblBwLimitCurrent As System.Windows.Forms.Label
        Friend WithEvents lblColorLimitCurrent As System.Windows.Forms.Label
        Friend WithEvents lblTotalLimitCurrent As System.Windows.Forms.Label
        Friend WithEvents lblBiometric101 As System.Windows.Forms.Label
        Friend WithEvents lblFeliCaStatus As System.Windows.Forms.Label
        Friend WithEvents lblBioStatus101 As System.Windows.Forms.Label
        Friend WithEvents txtFelicaCardID As System.Windows.Forms.TextBox
        Friend WithEvents btnFelicaDelete_Acs As System.Windows.Forms.Button
        Friend WithEvents btnFelicaRead_Acs As System.Windows.Forms.Button
        Friend WithEvents lblFelicaCardIdHelp As System.Windows.Forms.Label
        Friend WithEvents lblFeliCaCardID_Acs As System.Windows.Forms.Label
        Friend WithEvents lblFeliCaStatusLabel As System.Windows.Forms.Label
        Friend WithEvents txtMIFARECardID As System.Windows.Forms.TextBox
        Friend WithEvents btnMIFAREDelete_Acs As System.Windows.Forms.Button
        Friend WithEvents btnMIFARERead_Acs As System.Windows.Forms.Button
        Friend WithEvents lblMIFARECardIdHelp As System.Windows.Forms.Label
        Friend WithEvents lblMIFAREStatus As System.Windows.Forms.Label
        Friend WithEvents lblMIFARECardID As System.Windows.Forms.Label
        Friend WithEvents lblMIFAREStatusLabel As System.Windows.Forms.Label
        Friend WithEvents btnBioRead101_Acs As System.Windows.Forms.Button
        Friend WithEvents rdoFelicaUseReader As System.Windows.Forms.RadioButton
        Friend WithEvents rdoFelicaInput As System.Windows.Forms.RadioButton
        Friend WithEvents rdoMifareInput As System.Windows.Forms.RadioButton
        Friend WithEvents rdoMifareUseReader As System.Windows.Forms.RadioButton
        Friend WithEvents pnlMifare As System.Windows.Forms.Panel
        Friend WithEvents pnlFelica As System.Windows.Forms.Panel
        Friend WithEvents pnlAu101 As System.Windows.Forms.Panel
        Friend WithEvents btnDeleteBio101 As System.Windows.Forms.Button
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Friend WithEvents tbpCardTypeFCFGen As System.Windows.Forms.TabPage
        Friend WithEvents pnlFcf As System.Windows.Forms.Panel
        Friend WithEvents lblCardIdTitle_Fcf As System.Windows.Forms.Label
        Friend WithEvents lblRegstTitle_Fcf As System.Windows.Forms.Label
        Friend WithEvents rdoUseReader_Fcf As System.Windows.Forms.RadioButton
        Friend WithEvents txtCardID_Fcf As System.Windows.Forms.TextBox
        Friend WithEvents lblRegstStatus_Fcf As System.Windows.Forms.Label
        Friend WithEvents btnDelete_Fcf_Acs As System.Windows.Forms.Button
        Friend WithEvents btnRead_Fcf_Acs As System.Windows.Forms.Button
        Friend WithEvents TabPage1 As System.Windows.Forms.TabPage

        ''' <summary>
        ''' The attribute is needed because an identifier that starts with an underscore is not
        ''' CLS-compliant. The C runtime function reads or changes the floating-point control word:
        ''' mask picks the bits to change, n supplies their new values, and the result is the
        ''' control word after the call.
        ''' </summary>
        <System.CLSCompliant(False)> _
        Public Declare Function _controlfp Lib "msvcr70.dll" (
            ByVal n As Integer, ByVal mask As Integer) As Integer
        ''' <summary>
        ''' A DataGridView reuses one editing control across its combo box cells. So a handler
        ''' hooked on the control through this field stays attached when editing moves to another
        ''' cell, until it is removed explicitly.
        ''' </summary>
        Private dataGridViewComboBox As System.Windows.Forms.DataGridViewComboBoxEditingControl

#End Region

#Region "メンバー変数"
        ''' <summary>
        ''' The edited and original collections have the same type. Keeping them in separate fields
        ''' lets the form hold two sets of user entries at once.
        ''' </summary>
        Private m_EditUserList As CUserInfoCollection
        Private m_OriginalUserList As CUserInfoCollection
        Private m_ValidateObject As CValidator
        '機種情報(外部情報)bug-00136 対応 20090803
        Private m_TargetDeviceList As CDeviceList
        Private m_DispTargetDeviceList As CDeviceList
        '最大メンテナンス機種
        Private m_MaintenanceDeviceCount As Integer
        '変更機種キーリスト Bug 00143 管理者情報
        Private m_KeyList As ArrayList
        ''' <summary>
        ''' Starts at 0, the first tab, until code assigns another value.
        ''' </summary>
        Private m_TabSelectedIndex As Integer
        'AuthInfoオーパン用ユーザー追加か判定 SR-20110117-259 20110125
        Public EnableBio As Boolean
        Public EnableBio2 As Boolean
        'E021
        Public EnableICCard As Boolean
        ''' <summary>
        ''' The tag strings are all different from one another, so matching a tag string can never
        ''' mistake one card type for another.
        ''' </summary>
        Private Const TAG_HID As String = "TypeHID"
        Private Const TAG_FCF_CAMPUS As String = "TypeFCFC"
        Private Const TAG_FCF_GENERAL As String = "TypeFCFG"
        Private Const TAG_SSFC As String = "TypeSSFC"
        Private Const TAG_OTHER_ICCARD As String = "TypeOTHER"
        ''' <summary>
        ''' Felica and Mifare have tab index fields but no Enable flag or tag constant here. Both
        ''' indexes start at 0 until assigned.
        ''' </summary>
        Private m_FelicaTabIndex As Integer
        Private m_MifareTabIndex As Integer
        ''' <summary>
        ''' MifarePid, LegicPid, HidiClass and FelicaPrivate each come as a set of three: a Public
        ''' Enable flag, a private tab index field and a tag constant. Adding another card type of
        ''' this kind means adding all three.
        ''' </summary>
        Public EnableMifarePid As Boolean
        Private m_MifarePidTabIndex As Integer
        Private Const TAG_MIFAREPID As String = "TypeMifarePid"
        'Legic対応
        Public EnableLegicPid As Boolean
        Private m_LegicPidTabIndex As Integer
        Private Const TAG_LEGICPID As String = "TypeLegicPid"
        'iClass対応
        Public EnableHidiClass As Boolean
        Private m_HidiClassTabIndex As Integer
        Private Const TAG_HIDICLASS As String = "TypeHidiClass"
        Public EnableFelicaPrivate As Boolean
        Private m_FelicaPrivateTabIndex As Integer
        Private Const TAG_FELICAPRIVATE As String = "TypeFelicaPrivate"

        '[E004]
        'Feclicaカード登録機能
        '----------------------------------------------------------------
        Private m_DeviceManagementInfoCollection As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection
        ''' <summary>
        ''' Read as a regular expression, this matches a run of zero or more ASCII letters, digits
        ''' and punctuation marks, excluding the double quote, the plus sign and the space. Because
        ''' the run can be empty, a match can succeed without consuming any characters.
        ''' </summary>
        Private Const RESX_STRING As String = "[0-9a-zA-Z!#$%&'()*,\-./:;<=>?@\[\\\]^_`{|}~]*"
        '[1201]ファンクション制限-------------------
        'Add Start 20111117 22E004(SSD対応)
        Private Const FUNCLIMIT_IDX_enableColorPrint As Integer = 0                     'カラープリントON/OFF
        ''' <summary>
        ''' The standard layout numbers items 0 through 15 without gaps. MobilePrint sits at 12, so
        ''' WebBrowser, FileUpload and FileDownload fall at 13, 14 and 15.
        ''' </summary>
        Private Const FUNCLIMIT_IDX_enableBwPrint As Integer = 1                    '白黒プリントON/OFF
        Private Const FUNCLIMIT_IDX_enableCopy As Integer = 2                       'コピーON/OFF
        Private Const FUNCLIMIT_IDX_enableScan As Integer = 3                               'スキャンON/OFF
        Private Const FUNCLIMIT_IDX_enableFaxSend As Integer = 4                        'FAX送信ON/OFF
        Private Const FUNCLIMIT_IDX_enableBox As Integer = 5                        'ボックス機能ON/OFF
        '1.	プリントON/OFF追加
        Private Const FUNCLIMIT_IDX_enablePrint As Integer = 6                     'プリントON/OFF
        'End Add 20111117
        Private Const FUNCLIMIT_IDX_enablePrintSend As Integer = 7              'プリント送信ON/OFF
        Private Const FUNCLIMIT_IDX_enableColorSend As Integer = 8              'カラー送信設定 
        Private Const FUNCLIMIT_IDX_enableScanToUSBSend As Integer = 9          'スキャン保存設定 
        Private Const FUNCLIMIT_IDX_enableAuthDevice As Integer = 10            '認証デバイス設定 
        Private Const FUNCLIMIT_IDX_enableUSBtoBox As Integer = 11              '外部メディアの公用boxへの保存
        'Add Start 20111117 22E004(SSD対応)
        '2.	モバイル設定(SecurePrint)担当開発分からの追加
        Private Const FUNCLIMIT_IDX_enableMobilePrint As Integer = 12           'Mobile（モバイル設定(MobilePrint)）
        'End Add 20111117
        Private Const FUNCLIMIT_IDX_enableWebBrowser As Integer = 13            'WebBrowser(ブラウバ)
        Private Const FUNCLIMIT_IDX_enableFileUpload As Integer = 14              'ファイルのアップ設定 
        Private Const FUNCLIMIT_IDX_enableFileDownload As Integer = 15          'ファイルのダウン設定

        ''' <summary>
        ''' The _Eagle layout matches the standard one from 0 through 11 but has no MobilePrint
        ''' entry. WebBrowser, FileUpload and FileDownload therefore shift down to 12, 13 and 14.
        ''' For example, index 13 means WebBrowser in the standard layout but FileUpload in this
        ''' one.
        ''' </summary>
        Private Const FUNCLIMIT_IDX_enableColorPrint_Eagle As Integer = 0                     'カラープリントON/OFF
        Private Const FUNCLIMIT_IDX_enableBwPrint_Eagle As Integer = 1                    '白黒プリントON/OFF
        Private Const FUNCLIMIT_IDX_enableCopy_Eagle As Integer = 2                       'コピーON/OFF
        Private Const FUNCLIMIT_IDX_enableScan_Eagle As Integer = 3                               'スキャンON/OFF
        Private Const FUNCLIMIT_IDX_enableFaxSend_Eagle As Integer = 4                        'FAX送信ON/OFF
        Private Const FUNCLIMIT_IDX_enableBox_Eagle As Integer = 5                        'ボックス機能ON/OFF
        '1.	プリントON/OFF追加
        Private Const FUNCLIMIT_IDX_enablePrint_Eagle As Integer = 6                     'プリントON/OFF
        'change start WX-485 2017.04.27
        Private Const FUNCLIMIT_IDX_enablePrintSend_Eagle As Integer = 7                 'プリント送信ON/OFF
        Private Const FUNCLIMIT_IDX_enableColorSend_Eagle As Integer = 8                 'カラー送信設定 
        Private Const FUNCLIMIT_IDX_enableScanToUSBSend_Eagle As Integer = 9          'スキャン保存設定 
        Private Const FUNCLIMIT_IDX_enableAuthDevice_Eagle As Integer = 10            '認証デバイス設定 
        Private Const FUNCLIMIT_IDX_enableUSBtoBox_Eagle As Integer = 11              '外部メディアの公用boxへの保存
        'End Add 20111117
        Private Const FUNCLIMIT_IDX_enableWebBrowser_Eagle As Integer = 12            'WebBrowser(ブラウバ)
        ''' <summary>
        ''' FileUpload is 13 here but 14 in the standard layout. Any index lookup must use the
        ''' constant set that matches the active layout.
        ''' </summary>
        Private Const FUNCLIMIT_IDX_enableFileUpload_Eagle As Integer = 13              'ファイルのアップ設定 
        Private Const FUNCLIMIT_IDX_enableFileDownload_Eagle As Integer = 14          'ファイルのダウン設定
        'change end WX-485 2017.04.27
        Private Shared m_FunctionLimitTag2IndexTable As Dictionary(Of String, Integer)
        ''' <summary>
        ''' Also Shared. A StringCollection keeps its strings in insertion order and allows
        ''' duplicates.
        ''' </summary>
        Private Shared m_FunctionLimitType2NameList As Specialized.StringCollection


#End Region


#Region " プロパティ "
        ''' <summary>
        ''' Holds a CTrackInfoCollection. It is declared under the properties region but is a
        ''' private field.
        ''' </summary>
        Private m_TrackinfoList As CTrackInfoCollection

        '[E004]
        '文字種・文字数制限 SR-20110705-6748 20110811
        Private Const UserMaxLengthV3 As Integer = 64 '8バイトSJIS
        ''' <summary>
        ''' All six user name and password limits equal 64. The same bound therefore applies
        ''' whichever of the V3, V4 or V5 constants a check uses.
        ''' </summary>
        Private Const UserMaxLengthV4 As Integer = 64
        Private Const UserMaxLengthV5 As Integer = 64
        Private Const PassMaxLengthV3 As Integer = 64 '8バイトSJIS
        Private Const PassMaxLengthV4 As Integer = 64 '繋がっていく。。。
        Private Const PassMaxLengthV5 As Integer = 64 '繋がっていく。。。


#End Region

        '1103- -Add パターン設定---------------
        Private m_EveryUserPatternEnable As Boolean
        ''' <summary>
        ''' An enum-typed field starts at the value 0 until it is assigned.
        ''' </summary>
        Private m_FuctionLimitStyle As CUtil.FunctinLimitTypeEnum

        '1103- -------------------------------

        'Add Start 20130208 IC-CardRegistration V2.2
        Private m_IsNew As Boolean
        'End Add 20130208 IC-CardRegistration V2.2

#Region "ＡＰＰＯＰＴＩＯＮ情報取得"
        ''' <summary>
        ''' Holds a CAppOption from the plugin interface.
        ''' </summary>
        Private m_AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption
#End Region
#Region "Functionlimitの項目設定"
        ''' <summary>
        ''' Maps a string key to a FunctionLimitGridDataTypeEnum. Unlike the two tables above, it is
        ''' an instance field, so each form has its own.
        ''' </summary>
        Private m_FunctionLimitDataGridDataTypeTable As Dictionary(Of String, FunctionLimitGridDataTypeEnum)
#End Region

    End Class
End Namespace
