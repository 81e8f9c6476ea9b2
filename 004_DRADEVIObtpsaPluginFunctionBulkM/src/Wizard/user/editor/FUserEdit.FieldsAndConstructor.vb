' Holds the state, lookup tables, construction and disposal for a Windows Forms editing dialog.
' Its constants assign fixed slot numbers to function-limit tags. The shared constructor turns
' them into a tag-to-index dictionary and an ordered tag list, once, before any instance exists.
' Each instance starts with defaults for user and group collections, card-setting strings, device
' API flags and admin-type flags. The constructor then resets two fields before the designer code
' builds the controls, and Dispose releases the designer's components before the base Form.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.menu.ctlUserEdit
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user.importfileutil
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.menu.wzdUserImport
Imports System.Collections.Specialized
Imports DRADEVIO
Imports DRADEVIO.AuthDriverCtrlLib
Imports DRADEVIO.bt.psa.BulkMaintenanceMain.util
Imports DRADEVIO.bt.psa.CheckInterventionDataLib
Imports DRADEVIO.bt.psa.DBLogger
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.group
Imports DRADEVIO.bt.psa.SdkUserCalc
Imports DRADEVIO.bt.psa.v3.BulkMaintenance.DataObject.UserInfo
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV40B.Device.UserAuth
Imports DRADEVIO.bt.Library.UserAuth
Imports DRADEVIO.bt.Library.UserAuth.AuthEncLib
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl


Namespace Wizard.user.editor

    Partial Public Class FUserEdit
        Inherits Form

#Region " Constant FunctionLimit IDX表 "

        '機能制限：コピーidx
        Public Const FUNCLIMIT_IDX_Copy As Integer = 2

        '機能制限：スキャンidx
        Public Const FUNCLIMIT_IDX_Scan As Integer = 3

        '機能制限：FaxSendidx
        Public Const FUNCLIMIT_IDX_Fax As Integer = 4

        '機能制限：Boxidx FUNCLIMIT_IDX_Box
        Public Const FUNCLIMIT_IDX_Box As Integer = 5

        '機能制限：Printidx
        Public Const FUNCLIMIT_IDX_Print As Integer = 6

        '機能制限：PrintSendidx
        Public Const FUNCLIMIT_IDX_PrintSend As Integer = 7

        '機能制限：ScanToUSBSendidx
        Public Const FUNCLIMIT_IDX_ScanToUSBSend As Integer = 9

        '機能制限：DeviceAuthidx
        Public Const FUNCLIMIT_IDX_DeviceAuth As Integer = 10

        '機能制限：USBtoBoxidx
        Public Const FUNCLIMIT_IDX_USBtoBox As Integer = 11

        '機能制限：MobilePrintidx
        Public Const FUNCLIMIT_IDX_MobilePrint As Integer = 12

        '機能制限：WebBrowser
        Public Const FUNCLIMIT_IDX_WebBrowser As Integer = 13

        '機能制限：FileFavorite
        Public Const FUNCLIMIT_IDX_FileFavorite As Integer = 14

#End Region

#Region "メンバー変数 Area"

        'ドロップダウンリストのアクセス権のエラーチェック
        Private m_IsAdmin As Boolean

        '一括再設定でダイアログか開かれたときtrueの状態が続くと思われる変数

        'User情報格納Collections
        Private m_DispUserList As v3.DataObjectV30B.Device.UserAuth.CUserInfoCollection = New v3.DataObjectV30B.Device.UserAuth.CUserInfoCollection()

        'グループアカウント情報格納Collections
        Private m_DispGroupList As v3.DataObjectV30B.Device.GpAuth.CGpInfoCollection

        'グループ取得時のエラー発生（falseでエラー無し、trueでエラー有）
        Private m_GpErrCheck As Boolean

        ''' <summary>画面に表示するテンプレート一覧</summary>
        Private m_StoredTemplateList As StringCollection = New StringCollection()

        ''' <summary>
        ''' Every new form starts in append mode with the delete flag cleared; nothing in this
        ''' constructor changes either value.
        ''' </summary>
        Private m_IsUserAppend As Boolean = True
        Private m_IsDeletFlag As Boolean = False

        Private m_ConfigFile As String = ""
        Private m_ConfigFile_iClass As String = ""

        ''' <summary>
        ''' The configuration data is Public, unlike the two file-path fields above, so code outside
        ''' the form can read or replace it directly.
        ''' </summary>
        Public m_ConfigData As String = ""

        ''' <summary>
        ''' These Public strings can be read and written by other classes without going through a
        ''' method; each one starts as String.Empty until something assigns it.
        ''' </summary>
        Public EnableMifareData As String = String.Empty
        Public EnableFelicaData As String = String.Empty
        Public EnableBioData As String = String.Empty
        Public EnableBio2Data As String = String.Empty
        Public EnableHidData As String = String.Empty
        Public EnableFcfCamData As String = String.Empty
        Public EnableFcfGenData As String = String.Empty
        Public EnableSsfcData As String = String.Empty
        Public EnableMifarePidData As String = String.Empty
        Public EnableLegicPidData As String = String.Empty
        Public EnableHidiClassData As String = String.Empty
        Public EnableFelicaPrivateData As String = String.Empty
        Public EnableMifarePidBlockNo As String = String.Empty
        Public EnableMifarePidKeyNo As String = String.Empty
        Public EnableMifarePidMifareKey1 As String = String.Empty
        Public EnableMifarePidMifareKey2 As String = String.Empty
        Public EnableLegicPidLength As String = String.Empty
        Public EnableLegicPidIdStamp As String = String.Empty
        Public EnableHidiClassIdLength As String = String.Empty
        Public EnableFelicaPrivateSetting As String = String.Empty

        ''' <summary>
        ''' Latin-character support starts at LATIN_NONE for every instance.
        ''' </summary>
        Private m_CanUseLatin As CUtil.e_LatinStatus = CUtil.e_LatinStatus.LATIN_NONE

        Private m_NotSuppoteDevLst As String = ""

        Private m_SelectedICCardType As String = ""
        Private m_SelectedDispICCardType As String = ""

        ''' <summary>
        ''' Each form gets its own controller, created while instance fields are initialized, so it
        ''' already exists when the constructor body and InitializeComponent run.
        ''' </summary>
        Private m_AuthDeviceController As CAuthDeviceController = CAuthDeviceController.CreateDefaultInstance(False)
        'デバイスがすべてApeingleOEMかどうか
        Private m_IsAllDeviceEagle As Boolean = False
        ''' <summary>
        ''' Because the field is Shared, the resource lookup runs once during the type's shared
        ''' initialization, before the Shared Sub New body, and all instances read the same string.
        ''' </summary>
        Public Shared m_strDontChange As String = Resource.CResourceUtility.getResource("Undefined")

        Public IsAppendMode As Boolean = False

        ''' <summary>
        ''' AdminタイプｰAdmin ALL
        ''' TypeA(32bit,48bit)、TypeB(32bit Username・Password拡張)、TypeC
        ''' </summary>
        Private bolIsAdminTypeAdminALL As Boolean = True

        ''' <summary>
        ''' AdminタイプｰAdmin Individual
        ''' TypeA(64bit・Username・Password拡張)、MIFARE Classic(Mode00)、
        ''' 　　　　　MIFARE Ultralight C・DESFire EV1・DESFire EV2・DESFire EV3、TypeE
        ''' </summary>
        Private bolIsAdminTypeAdminIndividual As Boolean = True

        ''' <summary>
        ''' AdminタイプーNo Admin
        ''' FeliCa
        ''' </summary>
        Private bolIsAdminTypeNoAdmin As Boolean = True

        ''' <summary>
        ''' AdminタイプーDefault
        ''' デバイスがOpenAPIV5、カードタイプがTypeA・TypeB・TypeC・TypeE・IC Masterの場合
        ''' 、もしくはデバイスがOpenAPIV3・V4、カードタイプがTypeA・TypeB・TypeC・TypeE・IC Masterの場合
        ''' </summary>
        Private bolIsSetAdminTypeDefault As Boolean = False

        ''' <summary>
        ''' TypeAプラグインをどれに切り替えるかを特定します。
        ''' </summary>
        Private m_UsePluginForTypeA As TypeAPlugin = TypeAPlugin.NONE

        'Show、Hideが完了し、入力チェック処理が開始できる場合、Trueにする
        Public IsShow As Boolean = False
        ''' <summary>
        ''' The three API-level flags are independent Booleans that all start False, so nothing in
        ''' their declarations stops more than one from being True at once.
        ''' </summary>
        Private myIsOpenAPIV3 As Boolean = False
        Private myIsOpenAPIV4andCitrine As Boolean = False
        Private myIsOpenAPIV5 As Boolean = False

        ''' <summary>
        ''' The digit setting defaults to DIGITS_EIGHT_ALL until it is assigned elsewhere.
        ''' </summary>
        Public m_DigitsStatus As CUtil.e_DigitsStatus = CUtil.e_DigitsStatus.DIGITS_EIGHT_ALL
#End Region

        ''' <summary>
        ''' This runs once per application domain, before the first instance is created or any
        ''' shared member is used. Assigning through the Dictionary indexer adds or overwrites, so a
        ''' repeated tag would keep its last index rather than throw. Reading a tag that was never
        ''' added, through the indexer, throws KeyNotFoundException.
        ''' </summary>
        Shared Sub New()
            m_FunctionLimitTag2IndexTable = New Dictionary(Of String, Integer)()
            m_FunctionLimitTag2IndexTable("EnableCopy") = FUNCLIMIT_IDX_Copy
            m_FunctionLimitTag2IndexTable("EnableScan") = FUNCLIMIT_IDX_Scan
            m_FunctionLimitTag2IndexTable("EnableFaxSend") = FUNCLIMIT_IDX_Fax
            m_FunctionLimitTag2IndexTable("EnableBox") = FUNCLIMIT_IDX_Box
            m_FunctionLimitTag2IndexTable("EnablePrint") = FUNCLIMIT_IDX_Print
            m_FunctionLimitTag2IndexTable("EnablePrintSend") = FUNCLIMIT_IDX_PrintSend
            m_FunctionLimitTag2IndexTable("EnableScanToUSBSend") = FUNCLIMIT_IDX_ScanToUSBSend
            m_FunctionLimitTag2IndexTable("EnableAuthDevice") = FUNCLIMIT_IDX_DeviceAuth
            m_FunctionLimitTag2IndexTable("EnableUSBtoBox") = FUNCLIMIT_IDX_USBtoBox
            m_FunctionLimitTag2IndexTable("EnableMobilePrint") = FUNCLIMIT_IDX_MobilePrint
            m_FunctionLimitTag2IndexTable("EnableWebBrowser") = FUNCLIMIT_IDX_WebBrowser
            ' The upload tag shares slot 14 with the FileFavorite constant, so a lookup of
            ' "EnableFileUpload" returns 14.
            m_FunctionLimitTag2IndexTable("EnableFileUpload") = FUNCLIMIT_IDX_FileFavorite
            m_FunctionLimitTag2IndexTable("EnableFileDownload") = FUNCLIMIT_IDX_enableFileDownload
            ' StringCollection keeps insertion order and holds only these five tags. Position 3 is
            ' "EnablePrintSend" and position 4 is "EnablePrint", the reverse of their index
            ' constants 7 and 6, so a position in this list must not be used as a function-limit
            ' index.
            m_FunctionLimitType2NameList = New StringCollection()
            m_FunctionLimitType2NameList.Add("EnableCopy")
            m_FunctionLimitType2NameList.Add("EnableScan")
            m_FunctionLimitType2NameList.Add("EnableFaxSend")
            m_FunctionLimitType2NameList.Add("EnablePrintSend")
            m_FunctionLimitType2NameList.Add("EnablePrint")
        End Sub

        ''' <summary>
        ''' m_IsNew and dataGridViewComboBox are reset before InitializeComponent, so they already
        ''' hold these values while the designer code creates the controls.
        ''' </summary>
        Public Sub New()
            m_IsNew = False
            dataGridViewComboBox = Nothing
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' The components container is released only when disposing is True, which is the explicit
        ''' Dispose path rather than finalization. MyBase.Dispose runs on both paths, so the Form's
        ''' own resources are always released.
        ''' </summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class
End Namespace
