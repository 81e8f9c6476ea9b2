' Reads a card ID through the AU205H plugin when the AU205HPath registry value is set, or through
' the hiclalib plugin otherwise. The constructor reads the install folder and sets the AU205H
' flag; getAppPath and GetFormName re-read the same registry value to pick the assembly file and
' form type. Callers set IdLength before ShowDialog, because setCardParameter passes it to the
' form as the read length. ShowDialog shows the form modally with options in its Tag Hashtable,
' then reads the card ID and status back from that table. Each plugin uses its own key and format
' for the ID.
Imports System.IO
Imports Microsoft.Win32
Imports System.Reflection
Imports System.Resources
Imports DRADEVIO.bt.Library.UserAuth.Resource

    ''' <summary>
    ''' HIDiClass認証用カードリーダーより情報を取得するクラス
    ''' </summary>
    ''' <remarks></remarks>
Public Class CHIDiClassCardPlugin

    ''' <summary>
    ''' getAppPath joins this to m_BasePath without adding a separator, so the leading backslash
    ''' supplies it.
    ''' </summary>
    Private Const EXEFILENAME As String = "\hiclalib.dll"

    'レジストキー
    Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
    'キー名称
    Private Const KEY_NAME As String = "AU202HPath"
    ' 20160218 AU205H対応 start
    Private Const KEY_NAME_205H As String = "AU205HPath"
    ' 20160218 AU205H対応 end
    ' 20160218 AU205H対応 start
    Private Const AU205HEXEFILENAME As String = "\AU205HPlugin.dll"
    ''' <summary>
    ''' Returned by GetFormName when AU205HPath is non-empty, so this type is looked up in
    ''' AU205HPlugin.dll, not in the hiclalib assembly.
    ''' </summary>
    Private Const AU205CARD_ASSEMBLY As String = "DRADEVIO.bt.psda.Library.AU205HPlugin.WaitCardWindow"
    ' 20160218 AU205H対応 end
    Private Const CARD_ASSEMBLY As String = "DRADEVIO.bt.psda.Library.hiclalib.CardReadingForm"


    '読み取り有効時間(秒)
    Public Const LOADABLE_PRMLIST_MAXLENGTH As String = "MaxLength"
    'PADDING
    Public Const LOADABLE_PRMLIST_PADDING As String = "Padding"
    'PADDING文字
    Public Const LOADABLE_PRMLIST_PADDINGDATA As String = "PaddingData"
    'TimeOut
    Public Const LOADABLE_PRMLIST_TIMEOUT As String = "TimeOut"
    'カードID
    Public Const LOADABLE_PRMLIST_CARDID As String = "CardID"

    '読み取り長さ
    Public Const LOADABLE_PRMLIST_READLENGTH As String = "ReadLength"

    '　MOD 20120625 TUNE
    Public Const LOADABLE_PRMLIST_STATUSTRING As String = "StatusString"
    ''' <summary>
    ''' Read only on the AU205H failure path, where the value 901 marks a device-open failure.
    ''' </summary>
    Public Const LOADABLE_PRMLIST_STATUCODE As String = "StatusCode"

    ' 20160218 AU205H対応 start
    'パラメータを設定します。
    'パラメータですが、以下の通りに設定します。
    ' CardType --> HidiClass
    Private Const LOADABLE_PRMLIST_CARDTYPE As String = "CardType"
    ''' <summary>
    ''' Sent as CardType only to the AU205H form.
    ''' </summary>
    Private Const CARD_HIDICLASS As String = "HidiClass"
    ''' <summary>
    ''' Timeout in seconds for the AU205H form; the hiclalib branch sends 3 instead.
    ''' </summary>
    Private Const CARD_TIMEOUT As Integer = 5

    ' 20160218 AU205H対応 end
    'メンバー

    ' 20150702 AU205H対応 start
    ''' <summary>
    ''' カードID用キー
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOADABLE_PRMLIST_AU205H_CARDID As String = "CARDID"

    ' 20150702 AU205H対応 end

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

    ' 20160218 AU205H対応 start
    ''' <summary>
    ''' AU205Hプラグインフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_IsAU205HPlugin As Boolean = False
    ' 20160218 AU205H対応 end

    ' 20160218 AU205H対応 start
    Sub New()
        ' Sets m_IsAU205HPlugin as a side effect, so setCardParameter and ShowDialog's result
        ' handling follow the registry as it was at construction.
        m_BasePath = getInstallBasePath()
    End Sub
    ' 20160218 AU205H対応 end

    ''' <summary>
    ''' インストールフォルダの取得処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getInstallBasePath() As String
        '     MOD 20120625 TUNE START
        Using RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        ' A missing key gives an empty folder; Using closes the key on every Return inside the
        ' block.
        If RegKey Is Nothing Then
            Return ""
        End If

        ' 20160218 AU205H対応 start
        Dim Value As String = Convert.ToString(RegKey.GetValue(KEY_NAME_205H))
        ' AU205HPath wins over KEY_NAME. When it is empty the flag stays False and KEY_NAME
        ' supplies the folder, which Convert.ToString turns into "" if that value is absent too.
        If Not String.IsNullOrEmpty(Value) Then
            m_IsAU205HPlugin = True
            Return Value
        End If
        ' 20160218 AU205H対応 end

        If (String.IsNullOrEmpty(Value)) Then

            Value = Convert.ToString(RegKey.GetValue(KEY_NAME))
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
            ' ShowDialog writes either a ReadResultEnum name or the plugin's RESULT text here; an
            ' empty or unmatched value gives None.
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
            ' Nothing gives "". Otherwise the ID is right-padded with 'F' to 32 characters: the 16
            ' hex digits "0123456789ABCDEF" from 8 bytes become those digits plus 16 F's, and
            ' longer IDs are left as they are.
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
            ' Returns early with m_ReadResult unchanged from any earlier call.
            Return False
        End If


        ' Reads the registry again, so the path tested by IsInstalled and the one loaded agree
        ' unless the registry changes in between.
        Dim sPluginPath As String = getAppPath()

        ' カードリーダー利用
        Dim parameterHash As New Hashtable
        Dim CardEngine As Assembly
        Dim BrowsForm As Form = Nothing

        Try

            CardEngine = Assembly.LoadFrom(sPluginPath)
            ' A missing registry key makes GetFormName return "". GetType then returns Nothing,
            ' and type.FullName throws into the catch.
            Dim type As Type = CardEngine.GetType(GetFormName())
            BrowsForm = CType(CardEngine.CreateInstance(type.FullName), Form)

            ' Both plugins receive options here. If IdLength is not numeric, CInt throws on the
            ' hiclalib path, and the catch reports CardDetectError.
            setCardParameter(parameterHash)
            BrowsForm.Tag = parameterHash

            Dim result As DialogResult = BrowsForm.ShowDialog(parent)
            ' The forms write their results into the same Tag table, so every value below is read
            ' from it after the dialog closes.
            parameterHash = CType(BrowsForm.Tag, Hashtable)

            'OKの場合、CARDIDプロパティをセットする
            If result = Windows.Forms.DialogResult.OK Then
                ' 20160218 AU205H対応 start
                If m_IsAU205HPlugin Then
                    ' The AU205H form returns the ID as text under CARDID. Hashtable keys are
                    ' case-sensitive by default, so this is a different entry from the CardID key
                    ' read in the other branch.
                    m_CardID = Convert.ToString(parameterHash.Item(LOADABLE_PRMLIST_AU205H_CARDID))
                    m_ReadResult = ReadResultEnum.Success.ToString
                    ' 20160218 AU205H対応 end
                Else
                    ' The hiclalib form returns raw bytes under CardID, which byte2hex turns into
                    ' uppercase hex. A missing entry gives "" while Success is still recorded.
                    m_CardID = byte2hex(CType(parameterHash(LOADABLE_PRMLIST_CARDID), Byte()))
                    m_ReadResult = ReadResultEnum.Success.ToString
                End If
            Else
                ' 20160218 AU205H対応 start
                If m_IsAU205HPlugin Then
                    ' A missing StatusCode converts to 0 and falls through to CardDetectError.
                    Dim iStatusCode As Integer = Convert.ToInt32(parameterHash(LOADABLE_PRMLIST_STATUCODE))
                    ' 901 is the only device-open code. On this path the warning appears
                    ' regardless of ShowOpenDeviceError.
                    If iStatusCode = 901 Then
                        m_ReadResult = ReadResultEnum.OpenDeviceError.ToString
                        MessageBox.Show(CResourceUtility.getResource("OPEN_DEVICE_ERROR"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                Else
                    ' 20160218 AU205H対応 end
                    'OpenDeviceエラーダイアログを表示する場合
                    m_ReadResult = Convert.ToString(parameterHash("RESULT"))
                    ' The warning appears only when ShowOpenDeviceError is True. With it False, an
                    ' OpenDeviceError status is replaced by CardDetectError below.
                    If m_ShowOpenDeviceError AndAlso ("OpenDeviceError").Equals(m_ReadResult) Then
                        'AddingStart 20140619 Task #2017 に対する追加対応
                        MessageBox.Show(CResourceUtility.getResource("OPEN_DEVICE_ERROR"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        'AddingEnd 20140619 Task #2017 に対する追加対応
                        Return False
                    End If
                    '    MOD 20120625 TUNE END
                End If

                '続いて処理が進んでも内部値をDialogResult.Okとするための処置
                '(画面処理では内部でDialogResult.Okを設定するが、フォームを閉じると同時に内部値も自動的に初期値Cancelに戻る）
                '但し、画面に DialogResult.OKを保持しておかないと画面復元時障害となる
                m_ReadResult = ReadResultEnum.CardDetectError.ToString
                ' Every remaining non-OK outcome, including a user cancel, is reported as
                ' CardDetectError, overwriting any RESULT text read above.
                Return False
            End If

        Catch ex As Exception
            ' Covers failures in loading, type lookup, casting, CInt of IdLength and Tag lookups.
            m_ReadResult = ReadResultEnum.CardDetectError.ToString
            Return False
        Finally
            CardEngine = Nothing
            ' Runs on every exit, including the Return False paths inside the Try.
            If BrowsForm IsNot Nothing Then BrowsForm.Dispose()
        End Try

        Return True
    End Function

    ' 20150118 指定した文字列information.xmlに記続いたデータの長さを、取得する start
    ''' <summary>
    ''' iCassデータの取得長さ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_IdLength As String

    ''' <summary>
    ''' Idの長さを設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IdLength() As String
        Get
            ' Kept as a string: the AU205H form receives it as is, while the hiclalib path
            ' converts it with CInt in setCardParameter.
            Return m_IdLength
        End Get
        Set(value As String)
            m_IdLength = value
        End Set
    End Property

    ' 20150118 指定した文字列information.xmlに記続いたデータの長さを、取得する end

    Private Function byte2hex(ByVal byteData As Byte()) As String
        ' Nothing or an empty array gives "".
        If byteData Is Nothing OrElse byteData.Length = 0 Then
            Return ""
        End If

        Dim Ret As String = ""
        For i As Integer = 0 To byteData.Length - 1
            ' X2 gives two uppercase hex digits per byte with a leading zero; for example, bytes
            ' 0x0A and 0xFF become "0AFF".
            Ret = Ret + byteData(i).ToString("X2")
        Next
        Return Ret
    End Function


    ''' <summary>
    ''' プラグインアプリケーションがインストールされているかを取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsInstalled() As Boolean

        Dim strPath As String = getAppPath()
        Dim fi As New FileInfo(strPath)
        ' Checks existence only; load or form-type problems show up later in ShowDialog as
        ' CardDetectError.
        Return fi.Exists

    End Function

    ''' <summary>
    ''' プラグインアプリケーションのファイル名を返します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getAppPath() As String

        ' Starts from the folder resolved in the constructor; if the registry key is missing, the
        ' method returns "" instead of a path.
        Dim Path As String = m_BasePath

        ' 20160216 AU205H対応 start
        Using RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If RegKey Is Nothing Then
            Return ""
        End If
        Dim Value As String = Convert.ToString(RegKey.GetValue(KEY_NAME_205H))
        If Not String.IsNullOrEmpty(Value) Then
            ' In this case the base folder came from AU205HPath, so the result is that folder plus
            ' AU205HPlugin.dll.
            Path += AU205HEXEFILENAME
        Else
            Path += EXEFILENAME
        End If
        ' 20160216 AU205H対応 end
        End Using

        Return Path
    End Function

    ' 20160218 AU205H対応 start
    Private Function GetFormName() As String

        ' AU205H情報登録プラグインかどうかを判断するパス
        Using RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If RegKey Is Nothing Then
            Return ""
        End If
        Dim Value As String = Convert.ToString(RegKey.GetValue(KEY_NAME_205H))

        ' Same AU205HPath test as getAppPath, so the form type matches the assembly that was
        ' loaded.
        If Not String.IsNullOrEmpty(Value) Then
            Return AU205CARD_ASSEMBLY
        End If
        Return CARD_ASSEMBLY
        End Using
    End Function
    ' 20160218 AU205H対応 end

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

            ' A missing resource or any exception returns the ID itself as the text.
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

    '------------------------------------------------------------------
    'パラメータを設定します。
    'パラメータですが、以下の通りに設定します。
    ' MaxLength --> 16
    ' Padding --> True
    ' TimeOut --> 3
    ' PaddingData --> 255(0xFF)
    'パラメータです。
    ' MaxLength  --> カードID最大長
    ' Padding  --> カードデーター不足する場合に「0」を補足する
    ' TimeOut  --> タイムアウト時間 (秒)                
    ' PaddingData --> 不足する場合に使用したデーター
    '------------------------------------------------------------------
    Private Sub setCardParameter(ByVal parameterHash As Hashtable)
        Dim maxLength As Integer = 16

        ' Add throws on a duplicate key, so this method needs the fresh table that ShowDialog
        ' creates on each call.
        parameterHash.Add(LOADABLE_PRMLIST_MAXLENGTH, maxLength)
        parameterHash.Add(LOADABLE_PRMLIST_PADDING, True)
        parameterHash.Add(LOADABLE_PRMLIST_PADDINGDATA, Convert.ToByte(255))
        ' 20160218 AU205H対応 start
        If m_IsAU205HPlugin Then
            ' Indexer assignment adds or replaces CardType without the duplicate-key exception
            ' that Add would raise.
            parameterHash.Item(LOADABLE_PRMLIST_CARDTYPE) = CARD_HIDICLASS
            ' Passed as the raw string, which is Nothing if IdLength was never set.
            parameterHash.Add(LOADABLE_PRMLIST_READLENGTH, IdLength)
            parameterHash.Add(LOADABLE_PRMLIST_TIMEOUT, CARD_TIMEOUT)
        Else
            ' CInt converts the string, so "16" becomes 16. Nothing converts to 0, and non-numeric
            ' text throws InvalidCastException, which ShowDialog catches.
            parameterHash.Add(LOADABLE_PRMLIST_READLENGTH, CInt(IdLength))
            ' The TimeOut of 3 in the block comment above applies only to this branch; the AU205H
            ' branch sends CARD_TIMEOUT.
            parameterHash.Add(LOADABLE_PRMLIST_TIMEOUT, 3)
        End If
        ' 20160218 AU205H対応 end
    End Sub

    ''' <summary>
    ''' リーダー利用結果用列挙型 を定義します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ReadResultEnum
        ''' <summary>
        ''' ReadResult returns None before any read or when the stored status text matches no other
        ''' member.
        ''' </summary>
        None
        Success
        DuplicateError
        OpenDeviceError
        CardDetectError
        UserCancel
    End Enum
End Class
