' Locates the card reader plugin through the registry and turns its string read status into
' ReadResultEnum, as an abstract base for card reader front ends. Subclasses supply the HKLM
' subkey, a second value name and a plugin file name. getInstallBasePath reads the install
' directory from that subkey, getAppPath appends the matching DLL name, and IsInstalled checks
' that the resulting file exists. The read status is held as text in m_ReadResult and exposed
' through ReadResult. getResource looks up message text through one ResourceManager shared by all
' instances.
Imports System.IO
Imports System.Resources
Imports System.Windows.Forms
Imports Microsoft.Win32

    ''' <summary>
    ''' カードリーダーライブラリ - AU-205H用 -
    ''' </summary>
    ''' <remarks></remarks>
Public MustInherit Class CPidCardSuper

#Region " 定数 "
    '' カードを読み取る（読み取りを開始する）場合に指定するパラメータリストのkey名称（必須）
    ''' <summary>カードで読み取る桁数</summary>
    Public Const LODABLE_PRMLIST_MAXLENGTH As String = "MaxLength"
    ''' <summary>カードの種類（typeA「A1」固定）</summary>
    Public Const LODABLE_PRMLIST_CARDTYPE As String = "displaycardtype"

    '' カードを読み取った場合のリザルト
    ''' <summary>固定でセットするパディング文字（半角英数字）（必須）</summary>
    Public Const LODABLE_PRMLIST_PADDING As String = "Padding"
    ''' <summary>固定でセットするパディングデータ</summary>
    Public Const LODABLE_PRMLIST_PADDINGDATA As String = "PaddingData"
    ''' <summary>タイムアウト値</summary>
    Public Const LODABLE_PRMLIST_TIMEOUT As String = "TimeOut"
    ''' <summary>カードID（必須）</summary>
    Public Const LODABLE_PRMLIST_CARDID As String = "CardID"
    ''' <summary>読込桁数（必須）</summary>
    Public Const LODABLE_PRMLIST_READLENGTH As String = "ReadLength"
    ''' <summary>ステータス（メッセージ）</summary>
    Public Const LODABLE_PRMLIST_STATUSTRING As String = "StatusString"
    ''' <summary>ステータス（コード）</summary>
    Public Const LODABLE_PRMLIST_STATUSCODE As String = "StatusCode"

#End Region

#Region " 変数 "
    ''' <summary>リソース文字列</summary>
    Protected Shared m_ResouceMan As ResourceManager
    ''' <summary>カードID</summary>
    Protected m_CardID As String = ""
    '' 異常表示フラグ
    Protected m_ShowOpenDeviceError As Boolean = True
    ''' <summary>読込ステータス文字列</summary>
    Protected m_ReadResult As String = ""
#End Region

#Region " 初期化 "
    ''' <summary>プラグインのインストール先を取得するためのレジストリキー</summary>
    ''' <remarks>AU-205HPluginが参照するレジストリキー名を取得する</remarks>
    Protected MustOverride ReadOnly Property PluginPathRegKey() As String

    ''' <summary>パスを橋で取得するためのレジストリのキー名</summary>
    ''' <remarks></remarks>
    Protected MustOverride ReadOnly Property PluginKeyName() As String

    ''' <summary>実行するプラグイン名</summary>
    ''' <remarks></remarks>
    Protected MustOverride ReadOnly Property PluginExeFileName() As String


    ''' <summary>
    ''' AU-205H.dllのパスを取得するキー名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const KEY_NAME_205H As String = "AU205HPath"

    ''' <summary>
    ''' AU-205H.dllのファイル名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const AU205HEXEFILENAME As String = "\AU205HPlugin.dll"

    ''' <summary>
    ''' AdminTool側で使用されているdllのアセンブリ名を定義する
    ''' </summary>
    ''' <remarks></remarks>
    Private Const AU205CARD_ASSEMBLY As String = "DRADEVIO.bt.psda.Library.AU205HPlugin.WaitCardWindow"
#End Region

#Region " パブリックメソッド "
    ''' <summary>
    ''' Each concrete reader class supplies the dialog, shown over the given owner form, and decides
    ''' what its Boolean result means.
    ''' </summary>
    Public MustOverride Function ShowDialog(ByVal parent As Form) As Boolean


    ''' <summary>
    ''' AU-205Hプラグインのインストール状況を調査する
    ''' </summary>
    ''' <returns>True:存在する、False：存在しない</returns>
    ''' <remarks></remarks>
    Public Function IsInstalled() As Boolean
        '' プラグインの常在するパスを取得する
        Dim value As String
        ' getAppPath returns "" only when the subkey is missing. If the subkey exists but neither
        ' value is set, it returns just the subclass plugin file name, which the file checks below
        ' then test.
        value = Me.getAppPath

        '' プラグインパスが存在しない場合はFalseを返す
        If value = "" Then
            Return False
        End If

        '' ファイルが存在しない場合はFalseを返す
        If Not My.Computer.FileSystem.FileExists(value) Then
            ' The path is tested as given, so a value built from an empty base directory is
            ' resolved against the process's current directory.
            Return False
        End If

        '' アッパープラグインのインストール先の情報を確認し、存在しない場合はFalseを返す
        Dim f As New FileInfo(value)
        If Not f.Exists Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>読込結果</summary>
    Public Enum ReadResultEnum As Integer
        ''' <summary>なし</summary>
        None = 0
        ''' <summary>カード認証処理成功</summary>
        Success = 1
        ''' <summary>データが重複している</summary>
        DuplicateError = 2
        ''' <summary>AU-205H未接続・異常発生時に発生する読込エラー</summary>
        OpenDeviceError = 3
        ''' <summary>カード検出タイムアウト時に発生する読込エラー</summary>
        CardDetectError = 4
        ''' <summary>[キャンセル]ボタン押下時に発生する読込エラー</summary>
        UserCancel = 5
    End Enum

    ''' <summary>
    '''  読取結果を編号値で返す（ String =>> Enum）
    ''' </summary>
    ''' <value>ReadResult</value>
    ''' <returns>読込結果</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ReadResult() As ReadResultEnum
        Get
            ' Matching is exact and case-sensitive; any other text, including the initial "", maps
            ' to None.
            Select Case m_ReadResult
                Case "Success"
                    Return ReadResultEnum.Success
                Case "DuplicateError"
                    Return ReadResultEnum.DuplicateError
                Case "OpenDeviceError"
                    Return ReadResultEnum.OpenDeviceError
                Case "UserCancel"
                    Return ReadResultEnum.UserCancel
                Case "CardDetectError"
                    Return ReadResultEnum.CardDetectError
                Case Else
                    Return ReadResultEnum.None
            End Select

        End Get
    End Property

    ''' <summary>
    ''' または削除画面で使用する
    '''  エラー・異常ダイアログの表示・非表示を設定するプロパティ
    ''' </summary>
    ''' <value>異常表示フラグ</value>
    ''' <remarks>
    ''' 登録または削除画面でAU-205Hの要求する処理を行うも、カードリーダーが接続されていなかった場合
    ''' ライブラリ内でエラーが発生するダイアログを表示する場合、この値がTrueに設定する
    ''' </remarks>
    Public Property ShowOpenDeviceError() As Boolean
        Get
            Return m_ShowOpenDeviceError
        End Get
        Set(ByVal Value As Boolean)
            ' The value is kept in the protected field m_ShowOpenDeviceError, which starts as
            ' True.
            m_ShowOpenDeviceError = Value
        End Set
    End Property
#End Region

#Region " プロテクトメソッド "
    ''' <summary>
    ''' AU-205Hプラグインのインストール先ディレクトリを取得する
    ''' </summary>
    ''' <returns>インストール先ディレクトリ</returns>
    ''' <remarks></remarks>
    Protected Function getInstallBasePath() As String
        Dim path As String
        ' The subkey is opened read-only under HKLM, and the Using block closes it on every exit,
        ' including the early Return.
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(PluginPathRegKey, False)
        If key Is Nothing Then
            Return ""
        End If
        '' ライブラリで使用していたキーが検出された場合、パス情報を取得する
        path = Convert.ToString(key.GetValue(KEY_NAME_205H))
        ' The AU205HPath value wins whenever it is non-empty; only an empty or absent value falls
        ' back to the subclass value name. Convert.ToString turns an absent value into "", so path
        ' is not Nothing after this step.
        If String.IsNullOrEmpty(path) Then
            path = Convert.ToString(key.GetValue(PluginKeyName))
        End If
        End Using
        Return path
    End Function

    ''' <summary>
    ''' AU-205Hプラグインのインストール先「AU205Hの場所」を取得する
    ''' </summary>
    ''' <returns>AU-205Hデバイスドライバーのパス</returns>
    ''' <remarks></remarks>
    Protected Function getAppPath() As String
        Dim path As String = Me.getInstallBasePath
        ' The subkey is reopened so that the same AU205HPath test picks the file name, matching
        ' the value getInstallBasePath chose. Example: with AU205HPath holding P the result is P &
        ' "\AU205HPlugin.dll"; otherwise it is the fallback directory & PluginExeFileName,
        ' appended with no separator added.
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(PluginPathRegKey, False)
        If key Is Nothing Then
            Return ""
        End If

        Dim keypath As String
        keypath = Convert.ToString(key.GetValue(KEY_NAME_205H))
        If Not String.IsNullOrEmpty(keypath) Then
            '' ライブラリで使用していたキーが検出された場合
            path += AU205HEXEFILENAME
        Else
            '' AdminTool用キーの場合
            path += PluginExeFileName
        End If
        End Using

        Return path
    End Function
#End Region

#Region " Privateメソッド "
    ''' <summary>
    ''' リソース文字列を取得する
    ''' </summary>
    ''' <param name="resourceID">取得したいリソースID</param>
    ''' <returns>リソース文字列</returns>
    ''' <remarks></remarks>
    Protected Function getResource(ByVal resourceID As String) As String

        Try
            ' The manager is Shared and created once, from the assembly of whichever instance
            ' calls first, so all later lookups from any subclass use that assembly.
            If m_ResouceMan Is Nothing Then
                m_ResouceMan = New ResourceManager("DRADEVIO.bt.Library.UserAuth.AuthInfoRegist", Me.GetType.Assembly)
            End If

            ' VB's = treats Nothing and "" as equal, so both a missing and an empty resource
            ' return the ID itself; otherwise the string is fetched a second time to return it.
            If m_ResouceMan.GetString(resourceID) = Nothing Then
                Return resourceID
            Else
                Return m_ResouceMan.GetString(resourceID)
            End If

        Catch ex As Exception
            ' WinCE に再コンパイルすると、例外が発生することがある。
            Return resourceID
        End Try

    End Function
#End Region
End Class
