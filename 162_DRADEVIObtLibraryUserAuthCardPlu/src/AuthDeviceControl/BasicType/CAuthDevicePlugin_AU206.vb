' Wraps a card reader whose reading screen lives in an external assembly, found through a registry
' value under HKEY_LOCAL_MACHINE. CreateInstance stores the registry subkey, resolves the install
' folder once into AppPath and registers seven card kinds. GetCardID checks the installation
' again, validates the requested types and loads the assembly. It then builds the reading form by
' reflection, passes it a Hashtable of settings through the form's Tag, and reads the results back
' from that Tag after ShowDialog. The Config region checks a raw configuration byte array for a
' four-character reader name at offset 100 and passes any SSFC block it finds from offset 108 to
' CCardInfo_Ssfc for parsing.
Imports DRADEVIO.bt.Library.UserAuth.Common
Imports System.IO
Imports Microsoft.Win32

Namespace AuthDeviceControl.BasicType
    ''' <summary>
    ''' AU-206プラグインクラス</summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAuthDevicePlugin_AU206
        Inherits CAuthDevicePlugin

        ''' <summary>
        ''' Name of the registry value, under the subkey passed in as RegPath, that holds the
        ''' install folder of the plugin assembly.
        ''' </summary>
        Private Const REG_KEY_NAME As String = "AU206Ver1Path"
        Private Const CONST_LIBRARY_NAME As String = "AU206Plugin.dll"
        ''' <summary>
        ''' Fully qualified name of the Form subclass that GetCardID looks up in the loaded assembly
        ''' and creates by reflection.
        ''' </summary>
        Private Const CONST_READ_FORM_CLASS As String = "DRADEVIO.bt.psda.Library.AU206Plugin.GUI.CardReadingForm"
        Private Const CONST_VERSION As String = "1.0.0"
        ''' <summary>
        ''' Byte offset in the configuration array where IsTargetConfigData reads a four-byte ASCII
        ''' reader name.
        ''' </summary>
        Private Const CONFIG_INDEX_READERNAME As Integer = 100
        ''' <summary>
        ''' The three reader names IsTargetConfigData accepts; the comparison is exact, so any other
        ''' four bytes mean the array is not handled here.
        ''' </summary>
        Private Const CONFIG_VALUE_READERNAME As String = "SAXA"
        Private Const CONFIG_VALUE_READERNAME_PRIVATE As String = "SAXP"
        Private Const CONFIG_VALUE_READERNAME_SCL010 As String = "SCL0"
        ''' <summary>
        ''' Offset of the first card-type byte read by getSsfcConfig; the second slot it checks, at
        ''' 124, is 16 bytes further on.
        ''' </summary>
        Private Const CONFIG_INDEX_FIRSTCARDTYPE As Integer = 108
        ''' <summary>
        ''' Card-type codes compared with the configuration bytes at offsets 108 and 124.
        ''' </summary>
        Private Const CONFIG_VALUE_CARDTYPE_TYPEA As Integer = 16
        Private Const CONFIG_VALUE_CARDTYPE_SSFC As Integer = 49
        ''' <summary>
        ''' The 16-character maximum length returned by getMaxLength for every type except
        ''' FcfCampus, FcfGeneral and Ssfc, which get 272.
        ''' </summary>
        Private Const CONFIG_VALUE_TYPEA_LENGTH As Integer = 16
        ''' <summary>
        ''' Number of bytes getSsfcConfig copies for the SSFC block, so the array must reach at
        ''' least this far past the block's start.
        ''' </summary>
        Private Const CONFIG_VALUE_SSFC_LENGTH As Integer = 128
        ''' <summary>
        ''' Registry subkey given at creation; GetCardID passes it to IsInstalled, so a plugin
        ''' removed after creation is reported as NotInstalledError.
        ''' </summary>
        Private m_RegPath As String

        ''' <summary>
        ''' インストール済みかを返す</summary>
        ''' <param name="RegPath">レジストリパス</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' BOのインストール時に使用する関数</remarks>
        Public Shared Function IsInstalled(ByVal RegPath As String) As Boolean
            ' Only checks that the DLL file exists in the folder named by the registry value; when
            ' the subkey or value is missing, the base path is empty and the combined path is just
            ' the file name.
            Dim LibraryPath As String = Path.Combine(getInstallBasePath(RegPath), CONST_LIBRARY_NAME)
            Dim fi As FileInfo = New FileInfo(LibraryPath)
            Return fi.Exists
        End Function

        ''' <summary>
        ''' コンストラクタ</summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスを生成する</summary>
        ''' <param name="RegPath">レジストリパス</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateInstance(ByVal RegPath As String) As CAuthDevicePlugin_AU206
            Dim BasePath As String = getInstallBasePath(RegPath)
            Dim bUseAU206Ver1 As Boolean = False
            ' Delegates to createInstanceForAu206, which does its own registry lookup for AppPath.
            Return createInstanceForAu206(RegPath)
        End Function

        ''' <summary>
        ''' AU-206インストールベースパスを返す</summary>
        ''' <remarks>
        ''' <returns>AU-206インストールベースパス</returns>
        ''' </remarks>
        Private Shared Function getInstallBasePath(ByVal RefPath As String) As String
            ' Opens the subkey read-only; Using closes the handle on every return path, and a
            ' missing subkey gives an empty path rather than an exception.
            Using BaseKey As RegistryKey = Registry.LocalMachine.OpenSubKey(RefPath, False)
                If BaseKey Is Nothing Then
                    Return ""
                End If
                ' Convert.ToString turns a missing value (Nothing) into an empty string, so
                ' callers never receive Nothing.
                Dim Value As String = Convert.ToString(BaseKey.GetValue(REG_KEY_NAME))
                Return Value
            End Using
        End Function

        ''' <summary>
        ''' インスタンスを生成する(AU-206用)</summary>
        ''' <param name="RegPath">レジストリパス</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Private Shared Function createInstanceForAu206(ByVal RegPath As String) As CAuthDevicePlugin_AU206
            Dim oInstance As New CAuthDevicePlugin_AU206

            ' Kept so that GetCardID can check the installation again on every read.
            oInstance.m_RegPath = RegPath

            ' ID and PluginName both take the shared ID_AU_206 value.
            oInstance.ID = ID_AU_206
            oInstance.Version = CONST_VERSION
            oInstance.PluginName = ID_AU_206
            oInstance.LibraryName = CONST_LIBRARY_NAME
            oInstance.ReadFormClass = CONST_READ_FORM_CLASS
            ' Resolved only once, here; GetCardID loads the assembly from this folder, while
            ' IsInstalled reads the registry again on each call.
            oInstance.AppPath = getInstallBasePath(RegPath)
            ' The seven card kinds this reader registers; each one carries its own length, padding
            ' and ConvertCardID rule.
            oInstance.SupportCardList.Add(New CCardInfo_TypeA)
            oInstance.SupportCardList.Add(New CCardInfo_FeliCa)
            oInstance.SupportCardList.Add(New CCardInfo_Ssfc)
            oInstance.SupportCardList.Add(New CCardInfo_FcfGeneral)
            oInstance.SupportCardList.Add(New CCardInfo_Android)
            oInstance.SupportCardList.Add(New CCardInfo_FcfCampus)
            oInstance.SupportCardList.Add(New CCardInfo_FeliCaPrivate)
            Return oInstance
        End Function

        ''' <summary>
        ''' カードIDを取得する</summary>
        ''' <param name="parent">親フォーム</param>
        ''' <param name="ReadCardTypeList">読み取り対象のカードタイプ</param>
        ''' <param name="Config">Config情報</param>
        ''' <param name="TimeOut">タイムアウト(ミリ秒)</param>
        ''' <returns>カード読み取りに成功した場合はTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overrides Function GetCardID(ByVal parent As System.Windows.Forms.Form, ByVal ReadCardTypeList As System.Collections.Generic.List(Of CCardTypeInfo.ECardType), ByVal Config As String, ByVal TimeOut As Integer) As Boolean
            ' The loaded plugin assembly, cleared in the outer Finally.
            Dim oDll As System.Reflection.Assembly = Nothing
            ' Holds the settings passed to the reading form and, after the dialog closes, whatever
            ' Hashtable the form left in its Tag.
            Dim ParameterHash As New Hashtable

            Try
                'パラメータチェック
                If Not IsInstalled(m_RegPath) Then
                    ' The DLL is looked up through the registry on each call, so a plugin removed
                    ' since CreateInstance fails here before anything is loaded.
                    Me.ReadResult = ReadResultEnum.NotInstalledError
                    Return False
                End If

                ' Accepts one or two card types; getCardType and getMaxLength only handle
                ' single-type lists and two-type lists built around Mifare or Android.
                If (ReadCardTypeList Is Nothing OrElse ReadCardTypeList.Count = 0 OrElse ReadCardTypeList.Count > 2) Then
                    ReadResult = ReadResultEnum.ParameterError
                    Return False
                End If

                'ReadCardTypeがサポートしていない場合もエラーにする
                For Each u As CCardTypeInfo.ECardType In ReadCardTypeList
                    ' Every requested type must pass IsSupportCardType, and the first one that
                    ' fails ends the call.
                    If (IsSupportCardType(u) = False) Then
                        ReadResult = ReadResultEnum.NotSupportCardTypeError
                        Return False
                    End If
                Next

                'プラグインライブラリのロード
                Dim LibraryPath As String = Path.Combine(AppPath, CONST_LIBRARY_NAME)

                Try
                    ' Load failures, such as a missing or invalid file, are reported as
                    ' CreatePluginInstanceError rather than UnexpectedError.
                    oDll = Reflection.Assembly.LoadFrom(LibraryPath)
                Catch ex As Exception
                    Me.ReadResult = ReadResultEnum.CreatePluginInstanceError
                    Return False
                End Try

                'プラグインのインスタンスを生成する
                Dim oReadForm As System.Windows.Forms.Form
                Dim oType As Type
                Try
                    ' When the type name is not found, GetType returns Nothing and oType.FullName
                    ' throws; an instance that is not a Form fails the cast. Both cases land in
                    ' this Catch.
                    oType = oDll.GetType(Me.ReadFormClass)
                    oReadForm = CType(oDll.CreateInstance(oType.FullName), System.Windows.Forms.Form)
                Catch ex As Exception
                    Me.ReadResult = ReadResultEnum.CreatePluginInstanceError
                    Return False
                End Try



                'カード読み取りの設定を行う
                setCardParameter(ParameterHash, ReadCardTypeList, Config, TimeOut)

                'カード読み取りオブジェクトの設定
                oReadForm.Tag = ParameterHash

                '読み取り開始
                Dim result As DialogResult
                Try
                    ' ShowDialog blocks until the plugin form closes, and the Tag is read back
                    ' before Dispose because the form reports its results there.
                    result = oReadForm.ShowDialog(parent)

                    ParameterHash = CType(oReadForm.Tag, Hashtable)
                Finally
                    ' The form is disposed even if ShowDialog throws or the Tag cast fails; the
                    ' outer Catch then reports UnexpectedError.
                    oReadForm.Dispose()
                End Try
                Dim strStatusString As String = CType(ParameterHash("StatusString"), String)
                ' Reset here and overwritten on every branch below, while ResultMessage takes
                ' StatusString whatever the dialog result.
                Me.ReadResult = ReadResultEnum.None
                Me.ResultMessage = CType(ParameterHash("StatusString"), String)
                If (result = DialogResult.OK) Then

                    ' The plugin reports the detected type as text; convertCardTypeToEnum maps it
                    ' and gives None for unknown text.
                    Me.ReadCardType = Me.convertCardTypeToEnum(CType(ParameterHash(LOADABLE_PRMLIST_DETECTCARDTYPE), String))
                    ' The card ID arrives as bytes, is turned into a string by byte2hex, then goes
                    ' through the matching card info's ConvertCardID; FcfGeneral, for example,
                    ' puts a copy of the first 32 characters in front.
                    Me.ReadCardID = Me.GetCardInfo(ReadCardType).ConvertCardID(Me.byte2hex(CType(ParameterHash.Item(LOADABLE_PRMLIST_CARDID), Byte())))
                    Me.ReadResult = ReadResultEnum.Success
                    Return True
                Else
                    ' A missing StatusCode converts from Nothing to 0 and falls to Case Else; only
                    ' 903 gets its own result, ReaderNotAuthenticated, and every other code gives
                    ' ReadError.
                    Dim sStatusCD As Integer = CType(ParameterHash("StatusCode"), Integer)

                    Select Case sStatusCD
                        Case 902
                            Me.ReadResult = ReadResultEnum.ReadError
                        Case 903
                            Me.ReadResult = ReadResultEnum.ReaderNotAuthenticated
                        Case Else
                            Me.ReadResult = ReadResultEnum.ReadError
                    End Select
                    Return False
                End If

            Catch ex As Exception
                ' Any other exception, including a Tag that is not a Hashtable, is reported as
                ' UnexpectedError.
                Me.ReadResult = ReadResultEnum.UnexpectedError
                Return False
            Finally
                oDll = Nothing
            End Try

        End Function

        ''' <summary>
        ''' カード読み取りの設定を行う</summary>
        ''' <param name="parameterHash">カード読み取りの設定を行うHashTable</param>
        ''' <param name="CardTypeList">読み取り対象のカードタイプ</param>
        ''' <param name="Config">Config情報</param>
        ''' <param name="TimeOut">タイムアウト(ミリ秒)</param>
        ''' <remarks>
        ''' </remarks>
        Private Sub setCardParameter(ByVal parameterHash As Hashtable, ByVal CardTypeList As List(Of CCardTypeInfo.ECardType), ByVal Config As String, ByVal TimeOut As Integer)
            ' Both flags are True only for lists of two or more types; they decide the type string
            ' and maximum length chosen below.
            Dim bWithTypeA As Boolean = getWithTypeA(CardTypeList)
            Dim bWithNFC As Boolean = getWithNFC(CardTypeList)
            ' Example: [Mifare, Ssfc] gives bWithTypeA True, bWithNFC False, the type string
            ' "Ssfc" and a maximum length of 272.
            parameterHash(LOADABLE_PRMLIST_MAXLENGTH) = getMaxLength(CardTypeList, bWithTypeA, bWithNFC)
            parameterHash(LOADABLE_PRMLIST_PADDING) = False
            parameterHash(LOADABLE_PRMLIST_CARFTYPE) = getCardType(CardTypeList, bWithTypeA, bWithNFC)
            parameterHash(LOADABLE_PRMLIST_TIMEOUT) = TimeOut
            ' The padding byte 0xFF is stored as a Byte; the Padding entry above is False.
            parameterHash(LOADABLE_PRMLIST_PADDINGDATA) = Convert.ToByte(255)
            parameterHash(LOADABLE_PRMLIST_WITHTYPEA) = bWithTypeA
            parameterHash(LOADABLE_PRMLIST_WITHNFC) = bWithNFC
            ' The raw Config string is passed through unchanged.
            parameterHash(LOADABLE_PRMLIST_PRIVATESETING) = Config
            parameterHash(LOADABLE_PRMLIST_ISGENERIC) = IsGen

            ' Computed again from the same inputs as the card-type entry, so both values agree.
            Dim sCardType As String = getCardType(CardTypeList, bWithTypeA, bWithNFC)
            If sCardType.Equals("MifarePid") Then
                Try
                    ' For MifarePid, Config is read as comma-separated fields: two key strings,
                    ' then key number and block number as Int16, so "a,b,1,4" gives KeyNo 1 and
                    ' BlockNo 4. With fewer than four fields nothing is added. A parse failure or
                    ' a Nothing Config is swallowed, and the two key entries may already be stored
                    ' when it happens.
                    Dim arrConfig() As String = Config.Split(","c)
                    If arrConfig.Length >= 4 Then
                        parameterHash(LODABLE_PRMLIST_MifareKey1) = arrConfig(0)
                        parameterHash(LODABLE_PRMLIST_MifareKey2) = arrConfig(1)
                        parameterHash(LODABLE_PRMLIST_KeyNo) = Convert.ToInt16(arrConfig(2))
                        parameterHash(LODABLE_PRMLIST_BlockNo) = Convert.ToInt16(arrConfig(3))
                    End If
                Catch ex As Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' カード種別(取得)を取得する</summary>
        ''' <param name="CardTypeList">読み取り対象のカードタイプ</param>
        ''' <param name="bWithTypeA">読み取り対象カードにTypeAを含む場合True</param>
        ''' <param name="bWithNFC">読み取り対象カードにNFC（NFCはTypeF）を含む場合True</param>
        ''' <returns>カード種別(取得)</returns>
        ''' <remarks>
        ''' </remarks>
        Private Function getCardType(ByVal CardTypeList As List(Of CCardTypeInfo.ECardType), ByVal bWithTypeA As Boolean, ByVal bWithNFC As Boolean) As String
            ' For two types, Mifare with Android gives "Android", Mifare with another type gives
            ' that other type, and otherwise the result is the first non-Android type. So
            ' [Android, Felica] gives "Felica" and [Mifare, Mifare] gives an empty string.
            If (CardTypeList.Count > 1) Then
                If (bWithTypeA = True AndAlso bWithNFC = True) Then
                    Return CCardTypeInfo.ECardType.Android.ToString
                End If

                If (bWithTypeA = True) Then
                    For Each oReadCardType As CCardTypeInfo.ECardType In CardTypeList
                        If (Not oReadCardType = CCardTypeInfo.ECardType.Mifare) Then
                            '＊修正時、フェリカをTypeAと同時にサポートすることになった場合、
                            '下のelseに直接リターンする部分を削除してください
                            Return convertCardTypeForReader(oReadCardType)
                        End If
                    Next
                    Return ""
                Else
                    For Each oReadCardType As CCardTypeInfo.ECardType In CardTypeList
                        If (Not oReadCardType = CCardTypeInfo.ECardType.Android) Then
                            Return convertCardTypeForReader(oReadCardType)
                        End If
                    Next
                    Return ""
                End If
            ElseIf (CardTypeList.Count = 1) Then
                ' A single type is converted directly, so Mifare alone becomes "TypeA".
                Return convertCardTypeForReader(CardTypeList(0))
            Else
                ' Only reached for an empty list, which GetCardID already rejects.
                Return ""
            End If

        End Function

        ''' <summary>
        ''' 最大長を取得する</summary>
        ''' <param name="CardTypeList">読み取り対象のカードタイプ</param>
        ''' <param name="bWithTypeA">読み取り対象カードにTypeAを含む場合True</param>
        ''' <param name="bWithNFC">読み取り対象カードにNFC（NFCはTypeF）を含む場合True</param>
        ''' <returns>最大長</returns>
        ''' <remarks>
        ''' </remarks>
        Private Function getMaxLength(ByVal CardTypeList As List(Of CCardTypeInfo.ECardType), ByVal bWithTypeA As Boolean, ByVal bWithNFC As Boolean) As Integer
            ' Chooses the type the same way as getCardType and returns 272 for FcfCampus,
            ' FcfGeneral and Ssfc and 16 for anything else; Mifare with Android gives 16.
            If (CardTypeList.Count > 1) Then
                If (bWithTypeA = True AndAlso bWithNFC = True) Then
                    Return CONFIG_VALUE_TYPEA_LENGTH
                End If

                If (bWithTypeA = True) Then
                    For Each oReadCardType As CCardTypeInfo.ECardType In CardTypeList
                        If (Not oReadCardType = CCardTypeInfo.ECardType.Mifare) Then
                            '＊修正時、フェリカをTypeAと同時にサポートすることになった場合、
                            '下のelseに直接リターンする部分を削除してください
                            Select Case (oReadCardType)
                                Case CCardTypeInfo.ECardType.Felica
                                    Return CONFIG_VALUE_TYPEA_LENGTH

                                Case CCardTypeInfo.ECardType.FcfCampus
                                    Return 272

                                Case CCardTypeInfo.ECardType.FcfGeneral
                                    Return 272

                                Case CCardTypeInfo.ECardType.FelicaPrivate
                                    Return CONFIG_VALUE_TYPEA_LENGTH

                                Case CCardTypeInfo.ECardType.Ssfc
                                    Return 272

                                Case CCardTypeInfo.ECardType.Android
                                    Return CONFIG_VALUE_TYPEA_LENGTH

                                Case Else
                                    Return CONFIG_VALUE_TYPEA_LENGTH
                            End Select
                        End If
                    Next

                    Return CONFIG_VALUE_TYPEA_LENGTH
                Else
                    For Each oReadCardType As CCardTypeInfo.ECardType In CardTypeList
                        If (Not oReadCardType = CCardTypeInfo.ECardType.Android) Then
                            Select Case (oReadCardType)
                                Case CCardTypeInfo.ECardType.Felica
                                    Return CONFIG_VALUE_TYPEA_LENGTH

                                Case CCardTypeInfo.ECardType.FcfCampus
                                    Return 272

                                Case CCardTypeInfo.ECardType.FcfGeneral
                                    Return 272

                                Case CCardTypeInfo.ECardType.FelicaPrivate
                                    Return CONFIG_VALUE_TYPEA_LENGTH

                                Case CCardTypeInfo.ECardType.Ssfc
                                    Return 272

                                Case Else
                                    Return CONFIG_VALUE_TYPEA_LENGTH
                            End Select
                        End If
                    Next

                    Return CONFIG_VALUE_TYPEA_LENGTH

                End If
            ElseIf (CardTypeList.Count = 1) Then
                ' Single-type list: for example [FcfCampus] gives 272, the same as the MaxLength
                ' set in CCardInfo_FcfCampus.
                Select Case CardTypeList(0)
                    Case CCardTypeInfo.ECardType.Mifare
                        Return CONFIG_VALUE_TYPEA_LENGTH

                    Case CCardTypeInfo.ECardType.Felica
                        Return CONFIG_VALUE_TYPEA_LENGTH

                    Case CCardTypeInfo.ECardType.FcfCampus
                        Return 272

                    Case CCardTypeInfo.ECardType.FcfGeneral
                        Return 272

                    Case CCardTypeInfo.ECardType.FelicaPrivate
                        Return CONFIG_VALUE_TYPEA_LENGTH

                    Case CCardTypeInfo.ECardType.Ssfc
                        Return 272

                    Case CCardTypeInfo.ECardType.Android
                        Return CONFIG_VALUE_TYPEA_LENGTH

                    Case Else
                        Return CONFIG_VALUE_TYPEA_LENGTH
                End Select
            Else
                ' An empty list falls back to 16.
                Return CONFIG_VALUE_TYPEA_LENGTH

            End If

        End Function

        ''' <summary>
        ''' TypeAマフラータイプAの有無を取得する</summary>
        ''' <param name="CardTypeList">読み取り対象のカードタイプ</param>
        ''' <returns>TypeAマフラータイプAの有無(あり: true)</returns>
        ''' <remarks>
        ''' </remarks>
        Private Function getWithTypeA(ByVal CardTypeList As List(Of CCardTypeInfo.ECardType)) As Boolean

            ' A single-type list gives False even when that type is Mifare; only lists of two or
            ' more that contain Mifare give True.
            If (CardTypeList.Count > 1) Then

                For Each oReadCardType As CCardTypeInfo.ECardType In CardTypeList
                    If (oReadCardType = CCardTypeInfo.ECardType.Mifare) Then
                        Return True
                    End If
                Next

                Return False

            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' NFC有無を取得する</summary>
        ''' <param name="CardTypeList">読み取り対象のカードタイプ</param>
        ''' <returns>NFC有無(あり: true)</returns>
        ''' <remarks>
        ''' </remarks>
        Private Function getWithNFC(ByVal CardTypeList As List(Of CCardTypeInfo.ECardType)) As Boolean

            ' Same rule as getWithTypeA, but keyed on the Android type.
            If (CardTypeList.Count > 1) Then
                For Each oReadCardType As CCardTypeInfo.ECardType In CardTypeList
                    If (oReadCardType = CCardTypeInfo.ECardType.Android) Then
                        Return True
                    End If
                Next
                Return False
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' カードタイプのstringへ変換を行う</summary>
        ''' <param name="oCardtype">読み取り対象のカードタイプ</param>
        ''' <returns>カードタイプのstring情報</returns>
        ''' <remarks>
        ''' </remarks>
        Private Function convertCardTypeForReader(ByVal oCardtype As CCardTypeInfo.ECardType) As String
            ' Mifare and Felica get reader-specific spellings, and every other type uses its enum
            ' name, so Ssfc becomes "Ssfc"; convertCardTypeToEnum maps these spellings back.
            Select Case oCardtype
                Case CCardTypeInfo.ECardType.Mifare
                    Return "TypeA"
                Case CCardTypeInfo.ECardType.Felica
                    Return "Felica"
                Case Else
                    Return oCardtype.ToString
            End Select
        End Function

        ''' <summary>
        ''' カードタイプのstringからEnum変換を行う</summary>
        ''' <param name="sCardType">読み取り対象のカードタイプ</param>
        ''' <returns>カードタイプのEnumの値</returns>
        ''' <remarks>
        ''' </remarks>
        Private Function convertCardTypeToEnum(ByVal sCardType As String) As CCardTypeInfo.ECardType
            Try
                ' Several spellings are listed explicitly, and any other text is matched against
                ' the enum names by Enum.Parse.
                Select Case (sCardType)
                    Case "TypeA", "Mifare", "TYEPEA", "MIFARE"
                        Return CCardTypeInfo.ECardType.Mifare
                    Case "Felica", "FeliCa", "FELICA"
                        Return CCardTypeInfo.ECardType.Felica
                    Case "MifarePid", "MifarePID", "MIFAREPID"
                        Return CCardTypeInfo.ECardType.MifarePid
                    Case "Android", "ANDROID"
                        Return CCardTypeInfo.ECardType.Android
                    Case Else
                        Return CType([Enum].Parse(GetType(CCardTypeInfo.ECardType), sCardType), CCardTypeInfo.ECardType)
                End Select
            Catch ex As Exception
                ' Nothing, or text matching no enum name, makes Enum.Parse throw, and the result
                ' is None.
                Return CCardTypeInfo.ECardType.None
            Finally

            End Try
        End Function

#Region "Config"
        ''' <summary>
        ''' デバイス設定情報を格納したConfigをもとに、処理可能なConfig情報か判断する</summary>
        ''' <param name="config">デバイス設定情報を格納したConfig</param>
        ''' <remarks>
        ''' </remarks>
        Public Overrides Function IsTargetConfigData(ByVal config() As Byte) As Boolean
            Dim bytReaderName(3) As Byte
            Dim sReaderName As String = ""

            Try
                ' Arrays of 101 to 103 bytes make Array.Copy throw, and the empty Catch turns
                ' that, or a Nothing array, into False.
                If (config.Length > CONFIG_INDEX_READERNAME) Then
                    Array.Copy(config, CONFIG_INDEX_READERNAME, bytReaderName, 0, 4)
                    ' Bytes 100 to 103 decoded as ASCII and compared exactly with the three
                    ' accepted names.
                    sReaderName = System.Text.Encoding.ASCII.GetString(bytReaderName)

                    If (sReaderName.Equals(CONFIG_VALUE_READERNAME) = True OrElse _
                        sReaderName.Equals(CONFIG_VALUE_READERNAME_PRIVATE) OrElse _
                        sReaderName.Equals(CONFIG_VALUE_READERNAME_SCL010) = True) Then
                        Return True
                    End If
                End If
            Catch ex As Exception
            End Try

            Return False
        End Function

        ''' <summary>
        ''' デバイス設定情報を格納したConfigをもとに、カードタイプ毎のデータを分解する</summary>
        ''' <param name="config">デバイス設定情報を格納したConfig</param>
        ''' <returns>カードタイプをキーとしたカード情報のHash
        ''' 例)ssfc=xxxxx
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public Overrides Function AnalyzeConfigData(ByVal config() As Byte) As Dictionary(Of String, String)
            Dim dicRet As New Dictionary(Of String, String)
            Dim bytSsfc() As Byte

            ' Nothing means neither card-type slot holds the SSFC code, and the caller then gets
            ' an empty dictionary.
            bytSsfc = getSsfcConfig(config)

            If (bytSsfc Is Nothing) Then
                Return dicRet
            End If

            ' The key/value parsing itself is done by CCardInfo_Ssfc.AnalyzeConfig.
            dicRet = CCardInfo_Ssfc.AnalyzeConfig(bytSsfc)
            Return dicRet

        End Function

        ''' <summary>
        ''' Configの情報から、SSFCのデータを切り出す</summary>
        ''' <param name="config">Config</param>
        ''' <remarks>
        ''' <returns>SSFCのConfig情報</returns>
        ''' </remarks>
        Private Shared Function getSsfcConfig(ByVal config() As Byte) As Byte()
            Dim Result() As Byte = Nothing

            ' Two layouts are handled: byte 108 holds the TypeA code and byte 124 the SSFC code,
            ' or byte 108 holds the SSFC code itself. The copied block starts with the type byte.
            ' Copying from 124 needs an array of at least 252 bytes, and from 108 at least 236.
            If (config(CONFIG_INDEX_FIRSTCARDTYPE) = CONFIG_VALUE_CARDTYPE_TYPEA) Then
                'TypeAと同時サポートの場合
                If (config(124) = CONFIG_VALUE_CARDTYPE_SSFC) Then
                    ReDim Result(CONFIG_VALUE_SSFC_LENGTH)
                    Array.Copy(config, 124, Result, 0, CONFIG_VALUE_SSFC_LENGTH)
                    Return Result
                End If
            ElseIf (config(CONFIG_INDEX_FIRSTCARDTYPE) = CONFIG_VALUE_CARDTYPE_SSFC) Then
                ReDim Result(CONFIG_VALUE_SSFC_LENGTH)
                Array.Copy(config, CONFIG_INDEX_FIRSTCARDTYPE, Result, 0, CONFIG_VALUE_SSFC_LENGTH)
                Return Result
            End If
            ' Neither layout matched, so Result is still Nothing.
            Return Result
        End Function

#End Region

    End Class
End Namespace
