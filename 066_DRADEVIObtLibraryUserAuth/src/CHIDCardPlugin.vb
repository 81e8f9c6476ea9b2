' Reads a card ID through one of two plugin assemblies, chosen by registry values under one key.
' When the AU205HPath value is set, the AU205H plugin and its form are used; otherwise the
' EXEFILENAME plugin and CARD_ASSEMBLY form are used. The constructor resolves the install folder
' and the AU205H flag, while getAppPath and GetFormName re-read the same value on each call to
' pick the file and the form type. ShowDialog loads the assembly, shows the form modally and
' exchanges values through the form's Tag Hashtable. It then sets CardID and ReadResult for the
' caller.
Imports System.IO
Imports Microsoft.Win32
Imports System.Reflection
Imports System.Resources
Imports DRADEVIO.bt.Library.UserAuth.Resource


    ''' <summary>
    ''' HID認証用カードリーダーより情報を取得するクラス
    ''' </summary>
    ''' <remarks></remarks>
Public Class CHIDCardPlugin

    Private Const EXEFILENAME As String = "\HIDCardAPI.dll"

    'レジストキー
    Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
    'キー名称
    Private Const KEY_NAME As String = "AU201HPath"
    ' 20130412 YSoft設定のレジストを確認する
    Private Const KEY_NAME_YSOFT As String = "AuthPlugin_YSoftCRv2_Path"
    ''' <summary>
    ''' A non-empty value here switches the whole class to the AU205H plugin: folder, file name,
    ''' form type, options and result handling.
    ''' </summary>
    Private Const KEY_NAME_205H As String = "AU205HPath"
    ' 20160217 AU205H対応　start
    Private Const AU205HEXEFILENAME As String = "\AU205HPlugin.dll"
    ''' <summary>
    ''' Form type inside the AU205H assembly; GetFormName returns it instead of CARD_ASSEMBLY when
    ''' AU205HPath is non-empty.
    ''' </summary>
    Private Const AU205CARD_ASSEMBLY As String = "DRADEVIO.bt.psda.Library.AU205HPlugin.WaitCardWindow"
    ' 20160217 AU205H対応　end
    Private Const CARD_ASSEMBLY As String = "DRADEVIO.bt.psda.Library.HIDAPI.WaitCardWindow"

    '接続オプション
    Private Const LOADABLE_PRMLIST_MAXLENGTH As String = "MaxLength"
    Private Const LOADABLE_PRMLIST_PADDING As String = "Padding"
    Private Const LOADABLE_PRMLIST_CARDTYPE As String = "CardType"
    Private Const LOADABLE_PRMLIST_TIMEOUT As String = "TimeOut"
    ''' <summary>
    ''' Upper-case key under which the form returns the card ID. Hashtable keys are case-sensitive
    ''' by default, so the text must match exactly.
    ''' </summary>
    Private Const LOADABLE_PRMLIST_CARDID As String = "CARDID"
    ''' <summary>
    ''' Card type text sent only to the AU205H form, because setCardParameter is called only for
    ''' that plugin.
    ''' </summary>
    Private Const CARD_HID As String = "Hid"
    Private Const CARD_MAXLENGTH As Integer = 16
    Private Const CARD_TIMEOUT As Integer = 5

    'メンバー

    ''' <summary>
    ''' カードID
    ''' </summary>
    ''' <remarks></remarks>
    Private m_CardID As String = ""

    ''' <summary>
    ''' デバイスオープンエラー表示有無を設定します
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ShowOpenDeviceError As Boolean = True


    ''' <summary>
    ''' デバイスのオープン結果
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ReadResult As String = ""

    ''' <summary>
    ''' インストールフォルダ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_BasePath As String

    ' 20160217 AU205H対応　start
    ''' <summary>
    ''' AU205Hプラグインフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_IsAU205HPlugin As Boolean = False
    ' 20160217 AU205H対応　end

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        ' Also sets m_IsAU205HPlugin as a side effect, so the flag reflects the registry at
        ' construction time.
        m_BasePath = getInstallBasePath()
    End Sub

    ''' <summary>
    ''' インストールフォルダの取得処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getInstallBasePath() As String
        ' Using closes the key on every Return inside the block.
        Using RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If RegKey Is Nothing Then
            Return ""
        End If
        ' 20160217 AU205H対応　start
        Dim Value As String = Convert.ToString(RegKey.GetValue(KEY_NAME_205H))
        ' Priority order is AU205HPath, then the KEY_NAME_YSOFT value, then KEY_NAME; the first
        ' non-empty value wins. Only the first one sets the AU205H flag.
        If Not String.IsNullOrEmpty(Value) Then
            m_IsAU205HPlugin = True
            Return Value
        End If
        ' 20160217 AU205H対応　end
        Dim YsoftValue As String = Convert.ToString(RegKey.GetValue(KEY_NAME_YSOFT))
        If String.IsNullOrEmpty(YsoftValue) Then

            ' If both fallbacks are missing, Value ends up as an empty string, not Nothing,
            ' because of Convert.ToString.
            Value = Convert.ToString(RegKey.GetValue(KEY_NAME))
        Else
            Value = YsoftValue
        End If

        Return Value
        End Using

    End Function

    ''' <summary>
    ''' リーダー利用実行結果 を取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ReadResult() As ReadResultEnum
        Get
            ' ShowDialog stores either the plugin's RESULT text or a ReadResultEnum name obtained
            ' through ToString. Those names map back exactly here; an empty or unknown text gives
            ' None.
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
    ''' カードID を取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CardID() As String
        Get
            ' Nothing returns "" without padding. Otherwise the ID is right-padded with 'F' to 32
            ' characters, so "A1B2" becomes "A1B2" followed by 28 F's; an ID of 32 or more
            ' characters is returned as is.
            If m_CardID Is Nothing Then
                Return ""
            End If
            '               :2012/05/28 IDの入力文字数を補足する   --------------------- START
            Return m_CardID.PadRight(32, "F"c)
            '                                    ---------------------------- END
        End Get
        Set(ByVal Value As String)
            m_CardID = Value
        End Set
    End Property

    ''' <summary>
    ''' リーダー使用中に、デバイスのオープンに失敗した場合、エラーメッセージを表示する場合はTrue
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowOpenDeviceError() As Boolean
        Get
            Return m_ShowOpenDeviceError
        End Get
        Set(ByVal Value As Boolean)
            m_ShowOpenDeviceError = Value
        End Set
    End Property

    ''' <summary>
    ''' リーダー使用中画面を表示
    ''' </summary>
    ''' <param name="parent">親フォーム</param>
    ''' <returns>成否 True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function ShowDialog(ByVal parent As Form) As Boolean
        'インストールの確認

        If Not Me.IsInstalled Then
            ' No plugin file: returns without touching m_ReadResult, so ReadResult keeps its
            ' earlier value.
            Return False
        End If


        ' getAppPath re-reads the registry rather than using m_IsAU205HPlugin, so the file chosen
        ' follows the registry at call time.
        Dim sPluginPath As String = getAppPath()

        ' カードリーダー利用
        Dim parameterHash As New Hashtable
        Dim CardEngine As Assembly
        Dim BrowsForm As Form = Nothing

        Try

            CardEngine = Assembly.LoadFrom(sPluginPath)
            ' GetFormName returns "" when the registry key is missing. GetType then gives Nothing,
            ' the next line throws, and the catch reports CardDetectError.
            Dim type As Type = CardEngine.GetType(GetFormName())
            BrowsForm = CType(CardEngine.CreateInstance(type.FullName), Form)
            ' 20160217 AU205H対応　start
            If m_IsAU205HPlugin Then
                ' Only the AU205H form receives options. For the other form, the Tag read back
                ' after it closes is whatever that form put there; if it is Nothing, the lookups
                ' below throw and the catch reports CardDetectError.
                setCardParameter(parameterHash)
                BrowsForm.Tag = parameterHash
            End If
            ' 20160217 AU205H対応　end
            Dim result As DialogResult = BrowsForm.ShowDialog(parent)
            parameterHash = CType(BrowsForm.Tag, Hashtable)
            'OKの場合、CARDIDプロパティをセットする
            If result = Windows.Forms.DialogResult.OK Then
                ' The ID is taken as text under CARDID; Convert.ToString turns a missing entry
                ' into "".
                m_CardID = Convert.ToString(parameterHash(LOADABLE_PRMLIST_CARDID))
                ' Stored as the enum name so that ReadResult maps it back to Success.
                m_ReadResult = CHIDCardPlugin.ReadResultEnum.Success.ToString
            Else
                ' 20160217 AU205H対応　start
                If m_IsAU205HPlugin Then
                    ' Convert.ToInt32 of a missing StatusCode gives 0, which falls through to the
                    ' generic CardDetectError below.
                    Dim iStatusCode As Integer = Convert.ToInt32(parameterHash("StatusCode"))
                    ' 901 is the only code treated as a device-open failure. On this path the
                    ' warning is shown whatever ShowOpenDeviceError says.
                    If iStatusCode = 901 Then
                        m_ReadResult = CHIDCardPlugin.ReadResultEnum.OpenDeviceError.ToString
                        MessageBox.Show(CResourceUtility.getResource("OPEN_DEVICE_ERROR"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                Else
                    ' 20160217 AU205H対応　end
                    m_ReadResult = Convert.ToString(parameterHash("RESULT"))
                    ' The warning appears only when ShowOpenDeviceError is True. With it False, an
                    ' OpenDeviceError status falls through and is replaced by CardDetectError.
                    If m_ShowOpenDeviceError AndAlso ("OpenDeviceError").Equals(m_ReadResult) Then
                        'AddingStart 20140619 Task #2017 に対する追加対応
                        MessageBox.Show(CResourceUtility.getResource("OPEN_DEVICE_ERROR"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        'AddingEnd 20140619 Task #2017 に対する追加対応
                        Return False
                    End If
                End If

                '続いて処理が進んでも内部値をDialogResult.Okとするための処置
                '(画面処理では内部でDialogResult.Okを設定するが、フォームを閉じると同時に内部値も自動的に初期値Cancelに戻る）
                '但し、画面に DialogResult.OKを保持しておかないと画面復元時障害となる
                m_ReadResult = ReadResultEnum.CardDetectError.ToString
                ' Every other non-OK outcome, including a user cancel, ends here as
                ' CardDetectError, overwriting any RESULT text read above.
                Return False
            End If

        Catch ex As Exception
            ' Failures in loading, type lookup, casting or reading the Tag are all reported as
            ' CardDetectError.
            m_ReadResult = ReadResultEnum.CardDetectError.ToString
            Return False
        Finally
            CardEngine = Nothing
            ' Runs on every exit, including the Return False paths inside the Try.
            If BrowsForm IsNot Nothing Then BrowsForm.Dispose()
        End Try

        Return True
    End Function

    ' 20160217 AU205H対応　start
    '------------------------------------------------------------------
    'パラメータを設定します。
    'パラメータですが、以下の通りに設定します。
    ' MaxLength --> 16
    ' Padding --> False
    ' TimeOut --> 5
    'パラメータです。
    ' MaxLength  --> カードID最大長
    ' Padding  --> カードデーター不足する場合に「0」を補足する
    ' TimeOut  --> タイムアウト時間 (秒)                
    '------------------------------------------------------------------

    Private Sub setCardParameter(ByVal parameterHash As Hashtable)
        ' Assigns through the indexer rather than Add, so an existing key is overwritten instead
        ' of raising an exception.
        parameterHash.Item(LOADABLE_PRMLIST_MAXLENGTH) = CARD_MAXLENGTH
        parameterHash.Item(LOADABLE_PRMLIST_PADDING) = False
        parameterHash.Item(LOADABLE_PRMLIST_CARDTYPE) = CARD_HID
        parameterHash.Item(LOADABLE_PRMLIST_TIMEOUT) = CARD_TIMEOUT
    End Sub
    ' 20160217 AU205H対応　end

    ''' <summary>
    ''' プラグインアプリケーションがインストールされているかを取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsInstalled() As Boolean

        Dim strPath As String = getAppPath()
        ' no registry key: no path to look at (a FileInfo of "" throws)
        If strPath = "" Then Return False
        ' Checks only that the file exists; load or form-type problems surface later in ShowDialog
        ' as CardDetectError.
        Dim fi As New FileInfo(strPath)
        Return fi.Exists

    End Function

    ''' <summary>
    ''' プラグインアプリケーションのファイル名を返します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getAppPath() As String
        ' 20160217 AU205H対応　start
        Dim Path As String = m_BasePath
        ' Opens the key again on every call. If the key is missing, this returns "" and ignores
        ' m_BasePath, which IsInstalled treats as not installed.
        Using RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If RegKey Is Nothing Then
            Return ""
        End If
        Dim Value As String = Convert.ToString(RegKey.GetValue(KEY_NAME_205H))
        If Not String.IsNullOrEmpty(Value) Then
            ' The base folder here came from AU205HPath itself, since getInstallBasePath gives it
            ' priority. For example, a base of C:\Plugins gives C:\Plugins\AU205HPlugin.dll.
            Path += AU205HEXEFILENAME
        Else
            Path += EXEFILENAME
        End If
        ' 20160217 AU205H対応　end

        Return Path
        End Using
    End Function
    ' 20160217 AU205H対応　start
    Private Function GetFormName() As String
        ' Uses the same AU205HPath test as getAppPath, so the form name and the assembly file
        ' agree as long as the registry does not change between the two calls.
        Using RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If RegKey Is Nothing Then
            Return ""
        End If
        Dim Value As String = Convert.ToString(RegKey.GetValue(KEY_NAME_205H))

        If Not String.IsNullOrEmpty(Value) Then
            Return AU205CARD_ASSEMBLY
        End If
        Return CARD_ASSEMBLY
        End Using

    End Function
    ' 20160217 AU205H対応　end
    ''' <summary>
    ''' 情報取得
    ''' </summary>
    ''' <param name="resourceID">リソースID</param>
    ''' <returns>情報</returns>
    ''' <remarks></remarks>
    Private Function getResource(ByVal resourceID As String) As String
        Try
            ' One ResourceManager is shared by all instances and created on first use.
            If (rm Is Nothing) Then
                rm = New ResourceManager("DRADEVIO.bt.Library.UserAuth.AuthInfoRegist", Me.GetType().Assembly)
            End If

            ' A missing resource or any lookup failure returns the ID itself as the text.
            If rm.GetString(resourceID) = Nothing Then
                Return resourceID
            Else
                Return rm.GetString(resourceID)
            End If
        Catch ex As Exception
            Return resourceID

        Finally

        End Try

    End Function

    ''' <summary>
    ''' リソース 
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared rm As ResourceManager

    ''' <summary>
    ''' リーダー利用結果用列挙型 を定義します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ReadResultEnum
        ''' <summary>
        ''' ReadResult returns None when no status has been stored yet or the stored text matches no
        ''' other member.
        ''' </summary>
        None
        Success
        DuplicateError
        OpenDeviceError
        CardDetectError
        UserCancel
    End Enum
End Class
