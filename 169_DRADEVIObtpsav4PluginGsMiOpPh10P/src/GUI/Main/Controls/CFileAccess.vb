' Holds the main form, parameter info and a device date passed to the constructor, and uses them
' to fill the shared fields of three library CommonSetting types through overloaded
' setCommonSetting routines. The compiler picks the overload from the argument's declared type.
' Each overload copies the parent form, the message box title, a help file path and the caller's
' full-width flag. The LDAP overload also sets a registry hive and subkey. The constructor must
' run first, since every overload reads myParentForm and myParameterInfo.
Imports DRADEVIO.bt.psa.v4.Library.LDAPImportLibV40
Imports DRADEVIO.bt.psa.v2.Library
Imports MD_TOOL = DRADEVIO.bt.psa.v3.Library.DeviceImportLib
Imports DRADEVIO.bt.psa.v3.Library
Imports DRADEVIO.bt.psa.v2.Library.OldDeviceFileImportLib.Data.Info.GOP

Namespace GUI.Main.Controls
''' <summary>File_XXの処理を行う</summary>
''' <remarks>機能ID: GP001-FA005, GP001-FA006</remarks>
    Partial Public Class CFileAccess

#Region "定数/ローカル変数"
        ''' <summary>
        ''' Main form handed to each CommonSetting as ParentForm. It stays Nothing until the
        ''' constructor runs.
        ''' </summary>
        Dim myParentForm As FDeviceView
        ''' <summary>パラメーター情報</summary>
        Dim myParameterInfo As CParameterInfo
        ''' <summary>デバイス環境の日付</summary>
        Dim myDevDate As String = ""

        ''' <summary>LDAPインポートライブラリのレジストリ格納場所(IDの環境変数)</summary>
        Private Const LDAP_REGISTRY_HKEY_PLACE As Constant.Fixed.ERegistryHKEYPlace = Constant.Fixed.ERegistryHKEYPlace.CurrentUSER
        ''' <summary>LDAPインポートライブラリのレジストリParh</summary>
        Private Const LDAP_REGISTRY_PATH As String = "\SOFTWARE\DRADEVIO\PSDAV4\CORE"

        ''' <summary>SMIME暗号化の最大サイズ(単位:byte)</summary>
        Private Const SMIME_MAX_SIZE As Double = 8192
#End Region

#Region "インスタンス変数"

#End Region

#Region "プロパティ"

#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <param name="_ParentForm">メインフォームのインスタンス</param>
        ''' <param name="_ParameterInfo">パラメーター情報を格納したクラス</param>
        Public Sub New(ByVal _ParentForm As FDeviceView, _
                       ByVal _ParameterInfo As CParameterInfo, _
                       ByVal _devDate As String)
            myParentForm = _ParentForm
            ' Must not be Nothing, because every setCommonSetting overload reads MessageBoxTitle
            ' and HelpFolderPath from it.
            myParameterInfo = _ParameterInfo
            myDevDate = _devDate
        End Sub

#End Region

#Region "メソッド"

#Region "Private"

#Region "共通設定"
        ''' <summary>CommonSettingの共通項目セット(FileImportLib)</summary>
        ''' <param name ="objCommonSetting">変更するCommonSetting</param>
        ''' <param name ="blnZenkaku">全角文字は出力時にエラーとするか</param>
        Private Sub setCommonSetting(ByVal objCommonSetting As FileImportLib.Data.Info.Parameter.CCommonSetting, ByVal blnZenkaku As Boolean)
            With objCommonSetting
                .ParentForm = myParentForm
                .MessageBoxTitle = myParameterInfo.MessageBoxTitle
                ' Builds the path by plain concatenation, so a HelpFolderPath of "C:\Help" gives
                ' "C:\Help\AdminToolHelp.chm".
                .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
                ' Per the parameter doc, True makes full-width characters an error on output.
                .IsJapan = blnZenkaku
            End With
        End Sub
        ''' <summary>CommonSettingの共通項目セット(FileImportLib)</summary>
        ''' <param name ="objCommonSetting">変更するCommonSetting</param>
        ''' <param name ="blnZenkaku">全角文字は出力時にエラーとするか</param>
        Private Sub setCommonSetting(ByVal objCommonSetting As FileImportLibV32.Data.Info.Parameter.CCommonSetting, ByVal blnZenkaku As Boolean)
            ' Sets the same fields as the FileImportLib overload. A separate overload is needed
            ' because the V32 CCommonSetting is a different class.
            With objCommonSetting
                .ParentForm = myParentForm
                .MessageBoxTitle = myParameterInfo.MessageBoxTitle
                .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
                .IsJapan = blnZenkaku
            End With
        End Sub

        ''' <summary>CommonSettingの共通項目セット(LDAPImportLib)</summary>
        ''' <param name ="objCommonSetting">変更するCommonSetting</param>
        ''' <param name ="blnZenkaku">全角文字は出力時にエラーとするか</param>
        Private Sub setCommonSetting(ByVal objCommonSetting As v4.Library.LDAPImportLibV40.Data.Info.Parameter.CCommonSetting, ByVal blnZenkaku As Boolean)
            ' Fills the same shared fields as the other overloads, then adds the registry location
            ' the LDAP library reads.
            With objCommonSetting
                .ParentForm = myParentForm
                .MessageBoxTitle = myParameterInfo.MessageBoxTitle
                .HelpPath = myParameterInfo.HelpFolderPath & "\AdminToolHelp.chm"
                ' Points the library at the current user's hive, so the subkey set next is looked
                ' up per user.
                .RegistryHKEYPlace = LDAP_REGISTRY_HKEY_PLACE
                ' Drops the leading backslash so the library gets a relative subkey under the hive
                ' from RegistryHKEYPlace: the 30-character constant gives Right(…, 29) =
                ' "SOFTWARE\DRADEVIO\PSDAV4\CORE".
                .RegistryPath = Right(LDAP_REGISTRY_PATH, Len(LDAP_REGISTRY_PATH) - 1)
                ' Sets the same full-width flag as in the other two overloads.
                .IsJapan = blnZenkaku
            End With
        End Sub

#End Region

#End Region

#Region "Public"

#End Region

#End Region


    End Class
End Namespace
