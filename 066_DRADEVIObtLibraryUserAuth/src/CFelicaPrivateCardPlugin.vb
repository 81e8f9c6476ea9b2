' Reads a card through a plugin assembly whose folder comes from a registry value. The constructor
' resolves that folder once, and IsInstalled checks that the plugin file exists there. ShowDialog
' then loads the assembly, creates its reading form and hands it a Hashtable of reader options
' through the form's Tag. After the modal dialog closes, it reads the results back from the same
' Tag. Callers set CardType, WithTypeA, WithNFC and PrivateSetting before ShowDialog, because
' setCardParameter copies them into the table; CardID, CardType, ReadResult and ResultMessage hold
' the outcome afterwards.
Imports System.IO
Imports Microsoft.Win32
Imports System.Reflection
Imports System.Resources

    ''' <summary>
    ''' 富士通認証用カードリーダーより情報を取得するクラス
    ''' </summary>
    ''' <remarks></remarks>
Public Class CFelicaPrivateCardPlugin

    '20121029 被參照GAC顯示名稱與定位檔名稱要一致 start
    '20120507 カードプラグインファイル名称変更 start
    Private Const EXEFILENAME As String = "\SecureICCardPlugin2.dll"
    '20120507 カードプラグインファイル名称変更 end
    '20121029 被參照GAC顯示名稱與定位檔名稱要一致 end

    'レジストキー
    Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"
    '20120507 カードプラグインファイル名称変更 start
    'キー名称
    Private Const KEY_NAME As String = "AU201Ver210Path"
    '20120507 カードプラグインファイル名称変更 end

    Private Const CARD_ASSEMBLY As String = "DRADEVIO.bt.psda.Library.SecureICCardPlugin.CardReadingForm"

    '読み取り有効時間(秒)
    Public Const LOADABLE_PRMLIST_MAXLENGTH As String = "MaxLength"

    'PADDING
    Public Const LOADABLE_PRMLIST_PADDING As String = "Padding"

    'カードタイプ
    Public Const LOADABLE_PRMLIST_CARFTYPE As String = "CardType"

    'TimeOut
    Public Const LOADABLE_PRMLIST_TIMEOUT As String = "TimeOut"

    'PADDING文字
    Public Const LOADABLE_PRMLIST_PADDINGDATA As String = "PaddingData"

    'TypeA検索有り
    Public Const LOADABLE_PRMLIST_WITHTYPEA As String = "WithTypeA"

    'プライベートセッティング
    Public Const LOADABLE_PRMLIST_PRIVATESETING As String = "PrivateSetting"

    '20120702 Bugfix7306:外部設定ファイルに従ってDetectTypeを返すように変更 start
    'カードID
    Public Const LOADABLE_PRMLIST_CARDID As String = "CardID"
    '20120702 Bugfix7306:外部設定ファイルに従ってDetectTypeを返すように変更 end

    ' 20180810 NFCカード対応 start
    Public Const LOADABLE_PRMLIST_DETECTCARDTYPE As String = "DetectCardType"

    'NFC検索有り
    Public Const LOADABLE_PRMLIST_WITHNFC As String = "WithNFC"
    ' 20180810 NFCカード対応 end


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
    ''' 結果メッセージ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ResultMessage As String = ""

    ''' <summary>
    ''' インストールフォルダ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_BasePath As String
    ' 20180810 NFCカード対応 start

    Private m_CardType As String

    ''' <summary>
    ''' Copied into the option table under WithTypeA by setCardParameter; False until the caller
    ''' sets it.
    ''' </summary>
    Private m_WithTypeA As Boolean

    ''' <summary>
    ''' Passed to the plugin unchanged under PrivateSetting; if it was never set, the table stores a
    ''' null value.
    ''' </summary>
    Private m_PrivateSetting As String

    ''' <summary>
    ''' Copied into the option table under WithNFC; False unless the caller sets it before
    ''' ShowDialog.
    ''' </summary>
    Private m_WithNFC As Boolean = False

    ' 20180810 NFCカード対応 end

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        ' Resolved only once, so IsInstalled and ShowDialog on this instance do not see a registry
        ' change made after construction.
        m_BasePath = getInstallBasePath()
    End Sub

    ''' <summary>
    ''' インストールフォルダの取得処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getInstallBasePath() As String
        ' Opened read-only under HKEY_LOCAL_MACHINE. A missing key yields an empty folder, and
        ' getAppPath then returns only the plugin file name with its leading backslash.
        Dim RegKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If RegKey Is Nothing Then
            Return ""
        End If
        ' Convert.ToString turns a missing value (Nothing) into an empty string, so this method
        ' never returns Nothing.
        Dim Value As String = Convert.ToString(RegKey.GetValue(KEY_NAME))
        RegKey.Close()
        Return Value
    End Function

    ''' <summary>
    ''' リーダー利用実行結果 を取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ReadResult() As ReadResultEnum
        Get
            ' Maps the text the plugin wrote under StatusString onto the enum; the text must match
            ' a case exactly. An empty string, which is the state before any read, or any unknown
            ' text gives None; for example "UserCancel" gives UserCancel.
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
            ' Returns an empty string instead of Nothing, because the setter accepts Nothing.
            If m_CardID Is Nothing Then
                Return ""
            End If
            Return m_CardID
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
    ''' 結果メッセージ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultMessage() As String
        Get
            Return m_ResultMessage
        End Get
    End Property

    ''' <summary>
    ''' 結果コード
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ResultCode() As String
        Get
            Return m_ReadResult
        End Get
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
            ' Returns before anything is loaded, so ReadResult, ResultMessage and CardID keep
            ' their values from any previous call.
            Return False
        End If

        Dim sPluginPath As String = getAppPath()
        Dim CardEngine As Assembly
        Dim parameterHash As New Hashtable
        Dim BrowsForm As Form = Nothing

        Try
            ' Loads the plugin from the resolved path; a failure here or in any later step inside
            ' the Try is caught below and reported as False.
            CardEngine = Assembly.LoadFrom(sPluginPath)
            ' GetType returns Nothing when the form type is absent; type.FullName then throws, and
            ' the catch returns False.
            Dim type As Type = CardEngine.GetType(CARD_ASSEMBLY)
            BrowsForm = CType(CardEngine.CreateInstance(type.FullName), Form)

            ' Options travel to the form in its Tag. A new table is built on each call, so the Add
            ' calls in setCardParameter never meet a duplicate key.
            setCardParameter(parameterHash)
            BrowsForm.Tag = parameterHash

            ' Modal: control returns only when the plugin form closes.
            Dim result As DialogResult = BrowsForm.ShowDialog(parent)
            parameterHash = CType(BrowsForm.Tag, Hashtable)
            ' ReadResult and ResultMessage both come from the StatusString entry. They are set
            ' before the dialog result is checked, so they hold the plugin status even after a
            ' cancel.
            m_ReadResult = CType(parameterHash("StatusString"), String)
            m_ResultMessage = CType(parameterHash("StatusString"), String)

            If result = Windows.Forms.DialogResult.OK Then
                ' The card ID arrives as a byte array and is stored as uppercase hex; for example,
                ' bytes 0x04 and 0xA1 give "04A1". A missing or empty array gives "".
                m_CardID = byte2hex(CType(parameterHash(LOADABLE_PRMLIST_CARDID), Byte()))
                ' Overwrites the CardType the caller set, so after a successful read CardType
                ' holds the type the plugin detected, not the one requested.
                m_CardType = CType(parameterHash(LOADABLE_PRMLIST_DETECTCARDTYPE), String)
            Else
                ' Any dialog result other than OK, including Cancel, counts as failure; CardID
                ' keeps its previous value.
                Return False
            End If

        Catch ex As Exception
            ' The exception is swallowed and m_ReadResult is not touched here, so ReadResult may
            ' still show the status of an earlier call.
            Return False
        Finally
            If BrowsForm IsNot Nothing Then
                ' Runs on every exit, including the Return False paths inside the Try.
                BrowsForm.Dispose()
            End If
            CardEngine = Nothing
        End Try

        Return True
    End Function

    ' 20180810 NFCカード対応 start

    Public Property CardType() As String
        Get
            Return m_CardType
        End Get
        Set(ByVal Value As String)
            m_CardType = Value
        End Set
    End Property

    Public Property WithTypeA() As Boolean
        Get
            Return m_WithTypeA
        End Get
        Set(ByVal Value As Boolean)
            m_WithTypeA = Value
        End Set
    End Property

    Public Property WithNFC() As Boolean
        Get
            Return m_WithNFC
        End Get
        Set(ByVal Value As Boolean)
            m_WithNFC = Value
        End Set
    End Property

    Public Property PrivateSetting() As String
        Get
            Return m_PrivateSetting
        End Get
        Set(ByVal Value As String)
            m_PrivateSetting = Value
        End Set
    End Property
    ' 20180810 NFCカード対応 end

    Private Function byte2hex(ByVal byteData As Byte()) As String
        ' Nothing and an empty array both give an empty string.
        If byteData Is Nothing OrElse byteData.Length = 0 Then
            Return ""
        End If

        Dim Ret As String = ""
        For i As Integer = 0 To byteData.Length - 1
            ' X2 writes each byte as two uppercase hex digits with a leading zero, so the result
            ' is twice as long as the byte count.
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
        ' Checks only that the file exists, not that it loads or contains the form type.
        Return fi.Exists

    End Function

    ''' <summary>
    ''' プラグインアプリケーションのファイル名を返します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    '20121029 被參照GAC顯示名稱與定位檔名稱要一致 start
    Private Function getAppPath() As String
        Dim Path As String = m_BasePath + EXEFILENAME
        Return Path
    End Function
    '20121029 被參照GAC顯示名稱與定位檔名稱要一致 end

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

            ' A missing resource yields Nothing, and the ID itself is then returned as the text;
            ' any lookup exception has the same result.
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
    ' Padding --> False
    ' TimeOut --> 5
    ' PaddingData --> 255(0xFF)
    'パラメータです。
    ' MaxLength  --> カードID最大長
    ' Padding  --> カードデーター不足する場合に「0」を補足する
    ' TimeOut  --> タイムアウト時間 (秒)                
    ' PaddingData --> 不足する場合に使用したデーター
    '------------------------------------------------------------------
    Private Sub setCardParameter(ByVal parameterHash As Hashtable)

        ' Add throws on a duplicate key, so this method needs a fresh table, which ShowDialog
        ' supplies on each call.
        parameterHash.Add(LOADABLE_PRMLIST_MAXLENGTH, 16)
        parameterHash.Add(LOADABLE_PRMLIST_PADDING, False)
        ' Read through the property, so the plugin receives whatever the caller set before
        ' ShowDialog, possibly Nothing.
        parameterHash.Add(LOADABLE_PRMLIST_CARFTYPE, CardType)
        'TimeOut
        parameterHash.Add(LOADABLE_PRMLIST_TIMEOUT, 5)
        ' Convert.ToByte stores a boxed Byte rather than the Int32 that a plain 255 literal would
        ' box.
        parameterHash.Add(LOADABLE_PRMLIST_PADDINGDATA, Convert.ToByte(255))
        'TypeA
        parameterHash.Add(LOADABLE_PRMLIST_WITHTYPEA, WithTypeA)
        ' 20180810 NFCカード対応 start
        'プライベートセッティング
        parameterHash.Add(LOADABLE_PRMLIST_PRIVATESETING, PrivateSetting)
        'NFC
        parameterHash.Add(LOADABLE_PRMLIST_WITHNFC, WithNFC)
        ' 20180810 NFCカード対応 end
    End Sub

    ''' <summary>
    ''' ReadResult returns these values; None covers both "no read yet" and any status text not
    ''' listed.
    ''' </summary>
    Public Enum ReadResultEnum
        None
        Success
        DuplicateError
        OpenDeviceError
        CardDetectError
        UserCancel
    End Enum

End Class
