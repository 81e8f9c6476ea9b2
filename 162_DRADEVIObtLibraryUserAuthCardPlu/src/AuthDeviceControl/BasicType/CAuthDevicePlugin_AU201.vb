' Implements a card-reader plugin that reads a card ID by loading a reader assembly from an
' install directory stored in the registry and showing one of its forms modally. CreateInstance
' picks one of two setups depending on whether plugin.xml exists in that directory, and each setup
' fills SupportCardList with a different set of card types. GetCardID checks installation and the
' requested types, then setCardParameter and its helpers turn the type list into a Hashtable of
' reader parameters. That table goes to the form through Tag, and the result is read back from the
' same Tag after the dialog closes. IsTargetConfigData and AnalyzeConfigData read a byte
' configuration block at fixed offsets to recognize reader names and cut out SSFC settings.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.Win32


Namespace AuthDeviceControl.BasicType
''' <summary>
''' Theme750(FeliCaとMifare両対応カードリーダー AU-201)認証機器用の認証デバイスプラグインクラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthDevicePlugin_AU201

	Inherits CAuthDevicePlugin

#Region "定数定義"
	''' <summary>レジストリキー名</summary>
	Private Const REG_KEY_NAME As String = "AU201Ver210Path"

	''' <summary>TheMe750のライブラリ名</summary>
	Private Const CONST_LIBRARY_NAME As String = "SecureICCardPlugin2.dll"
    ''' <summary>SSFCカード用ライブラリ名</summary>
    Private Const CONST_SSFC_LIBRARY_NAME As String = "kmifaf.dll"

	''' <summary>読み込みフォームクラス</summary>
	Private Const CONST_READ_FORM_CLASS As String = "DRADEVIO.bt.psda.Library.SecureICCardPlugin.CardReadingForm"

	''' <summary>プラグインのバージョン</summary>
	Private Const CONST_VERSION As String = "2.1.0"
#End Region

#Region "内部パラメーター設定解析用定数定義"
    ''' <summary>リーダー名の設定インデックス</summary>
    Private Const CONFIG_INDEX_READERNAME As Integer = 100

    ''' <summary>カード種類数の設定インデックス</summary>
    Private Const CONFIG_VALUE_CARDTYPE As Byte = 80

    ''' <summary>TheMe750カードリーダータイプA用リーダー名</summary>
    Private Const CONFIG_VALUE_READERNAME As String = "SAXA"

    ''' <summary>TheMe750カードリーダープライベート用リーダー名</summary>
    Private Const CONFIG_VALUE_READERNAME_PRIVATE As String = "SAXP"

    ''' <summary>SCL010用リーダー名称</summary>
    Private Const CONFIG_VALUE_READERNAME_SCL010 As String = "SCL0"

    ''' <summary>対応カードリストの1番目のカード種類インデックス</summary>
    Private Const CONFIG_INDEX_FIRSTCARDTYPE As Integer = 108

    ''' <summary>TypeA</summary>
    Private Const CONFIG_VALUE_CARDTYPE_TYPEA As Integer = &H10

    ''' <summary>Felica</summary>
    Private Const CONFIG_VALUE_CARDTYPE_FELICA As Integer = &H30

    ''' <summary>Ssfcカード</summary>
    Private Const CONFIG_VALUE_CARDTYPE_SSFC As Integer = &H31

    ''' <summary>FCF(一般利用)</summary>
    Private Const CONFIG_VALUE_CARDTYPE_FCF As Integer = &H32

    ''' <summary>FCF(キャンパス利用)</summary>
    Private Const CONFIG_VALUE_CARDTYPE_FCFCAMPUS As Integer = &H33

    ''' <summary>カード種類TypeAの値の大きさ</summary>
    Private Const CONFIG_VALUE_TYPEA_LENGTH As Integer = &H10

    ''' <summary>カード種類Ssfcの値の大きさ</summary>
    Private Const CONFIG_VALUE_SSFC_LENGTH As Integer = &H80

#End Region


#Region "SSFC用パラメーター設定用キー"
    ''' <summary>ROOM：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_ROOM As String = "ROOM"
    ''' <summary>FLOOR：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_FLOOR As String = "FLOOR"
    ''' <summary>BUILDING：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_BUILDING As String = "BUILDING"
    ''' <summary>AREA：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_AREA As String = "AREA"
    ''' <summary>SECURITYLEVEL：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_SECURITYLEVEL As String = "SECURITYLEVEL"
    ''' <summary>CODE01：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_CODE01 As String = "CODE01"
    ''' <summary>CODE02：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_CODE02 As String = "CODE02"
    ''' <summary>CODE03：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_CODE03 As String = "CODE03"
    ''' <summary>CODE04：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_CODE04 As String = "CODE04"
    ''' <summary>CODE05：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_CODE05 As String = "CODE05"
    ''' <summary>CODE06：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_CODE06 As String = "CODE06"
    ''' <summary>CODE07：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_CODE07 As String = "CODE07"
    ''' <summary>CODE08：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_CODE08 As String = "CODE08"
    ''' <summary>CODE09：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_CODE09 As String = "CODE09"
    ''' <summary>CODE10：SSFC用パラメータ設定用キー(未使用)</summary>
    Public Const CONFIG_NAME_CODE10 As String = "CODE10"
    ''' <summary>COMPANY：SSFC用パラメータ設定用キー</summary>
    Public Const CONFIG_NAME_COMPANY As String = "COMPANY"
#End Region
    ''' <summary>
    ''' When this file exists in the install directory, CreateInstance builds the manifest-driven
    ''' SCL010 setup instead of the fixed AU-201 setup.
    ''' </summary>
    Private Const PLUGINXML_FILENAME As String = "plugin.xml"

    ''' <summary>プラグインが参照するレジストリパス保存変数</summary>
    Private m_RegPath As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' プラグインがインストールされているかをチェックする。
	''' </summary>
	''' <param name="RegPath">チェックするレジストリパス</param>
	''' <returns>True:インストールされている,False:インストールされていない</returns>
	''' <remarks>Pluginの初期化時にPluginAuthenticationDeviceMasterから呼ばれる。</remarks>
    Public Shared Function IsInstalled(ByVal RegPath As String) As Boolean

        ' getInstallBasePath returns an empty string when the key is missing, so the combined path
        ' is then just the library name, which FileInfo resolves against the current directory.
        Dim AppFullPath As String = Path.Combine(getInstallBasePath(RegPath), CONST_LIBRARY_NAME)
        Dim oFile As FileInfo = New FileInfo(AppFullPath)
        Return oFile.Exists

    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     SSFCカード用のライブラリがインストールされているかどうかをチェックする
    ''' </summary>
    ''' <remarks>
    ''' <example>        
    ''' If IsInstalledSsfc(RegPath) Then
    '''   SupportCardList.Add(New CCardInfo_Ssfc())
    ''' End If
    ''' </example>
    ''' </remarks>
    ''' <returns>True:インストールされている/False:インストールされていない</returns>
    ''' -----------------------------------------------------------------------------
    Private Shared Function IsInstalledSsfc(ByVal RegPath As String) As Boolean

        ' Same check as IsInstalled but for the SSFC library; createInstanceForAu201 uses it to
        ' decide whether SSFC cards are offered at all.
        Dim AppFullPath As String = Path.Combine(getInstallBasePath(RegPath), CONST_SSFC_LIBRARY_NAME)
        Dim oFile As FileInfo = New FileInfo(AppFullPath)
        Return oFile.Exists

    End Function

	''' <summary>
	''' Theme750認証/登録プラグインのインスタンスを生成する。
	''' </summary>
	''' <param name="RegPath">レジストリパス</param>
	''' <returns>インスタンス</returns>
	''' <remarks></remarks>
    Public Shared Function [CreateInstance](ByVal RegPath As String) As CAuthDevicePlugin_AU201
        ' The choice rests only on whether plugin.xml exists; its content is read later by
        ' createInstanceForScl010.
        Dim sInstallBasePath As String = getInstallBasePath(RegPath)
        Dim bIsFromScl As Boolean = False
        If File.Exists(Path.Combine(sInstallBasePath, PLUGINXML_FILENAME)) Then
            bIsFromScl = True
        End If
        If bIsFromScl = False Then
            Return createInstanceForAu201(RegPath)
        Else
            Return createInstanceForScl010(RegPath)
        End If

    End Function

    ''' <summary>
    ''' au-201用のプラグイン生成を行う
    ''' </summary>
    ''' <param name="RegPath">参照するレジストリパス</param>
    ''' <returns>生成したプラグインインスタンス</returns>
    ''' <remarks></remarks>
    Private Shared Function createInstanceForAu201(ByVal RegPath As String) As CAuthDevicePlugin_AU201
        Dim _cls As New CAuthDevicePlugin_AU201

        ' Stored so GetCardID can repeat the installation check through IsInstalled each time a
        ' card is read.
        _cls.m_RegPath = RegPath

        '各プロパティを設定
        _cls.ID = ID_AU_201
        _cls.Version = CONST_VERSION
        _cls.PluginName = CAuthDevicePlugin_AU201.ID_AU_201
        _cls.LibraryName = CONST_LIBRARY_NAME
        _cls.ReadFormClass = CONST_READ_FORM_CLASS
        ' AppPath is resolved once here, and GetCardID loads the library from it without querying
        ' the registry again, so a later change to the registry value is not seen by this
        ' instance.
        _cls.AppPath = getInstallBasePath(RegPath)

        'カードの種類について設定
        _cls.SupportCardList.Add(New CCardInfo_FeliCa)
        _cls.SupportCardList.Add(New CCardInfo_FcfGeneral)
        _cls.SupportCardList.Add(New CCardInfo_FcfCampus)
        _cls.SupportCardList.Add(New CCardInfo_FeliCaPrivate)
        ' kmifafライブラリがインストールされている場合のみSSFCカードのサポートを追加
        If IsInstalledSsfc(RegPath) Then
            _cls.SupportCardList.Add(New CCardInfo_Ssfc)
        End If
        _cls.SupportCardList.Add(New CCardInfo_TypeA)
        'NFC
        _cls.SupportCardList.Add(New CCardInfo_Android)

        Return _cls
    End Function

    ''' <summary>
    ''' SCL010用のプラグイン生成を行う
    ''' </summary>
    ''' <param name="RegPath">参照するレジストリパス</param>
    ''' <returns>生成したプラグインインスタンス</returns>
    ''' <remarks></remarks>
    Private Shared Function createInstanceForScl010(ByVal RegPath As String) As CAuthDevicePlugin_AU201
        Dim _cls As New CAuthDevicePlugin_AU201
        Dim sInstallBasePath As String = getInstallBasePath(RegPath)
        Dim sPluginXmlpath As String = Path.Combine(sInstallBasePath, PLUGINXML_FILENAME)
        ' m_RegPath and AppPath are assigned after the manifest load, so the registry-derived
        ' values take effect whatever the manifest holds.
        ManifestReader.LoadManifestData(_cls, sPluginXmlpath)
        _cls.m_RegPath = RegPath
        _cls.AppPath = sInstallBasePath

        'カードの種類について設定
        _cls.SupportCardList.Add(New CCardInfo_FeliCa)
        _cls.SupportCardList.Add(New CCardInfo_TypeA)
        _cls.SupportCardList.Add(New CCardInfo_MifarePid)

        Return _cls
    End Function


    ''' <summary>
    ''' カードのIDを取得する
    ''' </summary>
    ''' <param name="parent">呼び出し元のフォームを指定してください</param>
    ''' <returns>成功:True 失敗False</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetCardID(ByVal parent As System.Windows.Forms.Form,
                                         ByVal ReadCardTypeList As List(Of CCardTypeInfo.ECardType),
                                         ByVal Config As String,
                                         ByVal TimeOut As Integer) As Boolean

	    ' Javaからパラメータを受け取る
	    Dim prmHash As New Hashtable
        ' Set to Nothing in the Finally block so the reference is dropped on every exit path; the
        ' assembly itself stays loaded in the application domain.
        Dim loadedAssembly As Assembly

        Try
            If IsInstalled(m_RegPath) = False Then
                ReadResult = ReadResultEnum.NotInstalledError
                Return False
            End If

            ' One or two types are accepted; with two, the helpers below merge them into a single
            ' reader card type, treating Mifare and Android as flags beside the other entry, and
            ' any type IsSupportCardType rejects fails the whole request.
            If ReadCardTypeList Is Nothing OrElse ReadCardTypeList.Count = 0 OrElse ReadCardTypeList.Count > 2 Then
                ReadResult = ReadResultEnum.ParameterError
                Return False
            Else
                For Each cardt As CCardTypeInfo.ECardType In ReadCardTypeList
                    If IsSupportCardType(cardt) = False Then
                        ReadResult = ReadResultEnum.NotSupportCardTypeError
                        Return False
                    End If
                Next
            End If

            Dim target As String = Path.Combine(AppPath, CONST_LIBRARY_NAME)
            Dim readForm As Form
            Try
                ' A missing or unloadable library ends here with CreatePluginInstanceError rather
                ' than the generic unexpected error.
                loadedAssembly = Assembly.LoadFrom(target)
            Catch ex As Exception
                ReadResult = ReadResultEnum.CreatePluginInstanceError
                Return False
            End Try

            Try
                ' フォームのクラス型を指定してインスタンス生成
                Dim iTargetType As System.Type = loadedAssembly.GetType(ReadFormClass)
                ' If ReadFormClass is not found, GetType returns Nothing and reading FullName
                ' throws, which this Catch also turns into CreatePluginInstanceError; the cast
                ' throws as well if the created object is not a Form.
                readForm = CType(loadedAssembly.CreateInstance(iTargetType.FullName), Form)
            Catch ex As Exception
                ReadResult = ReadResultEnum.CreatePluginInstanceError
                Return False
            End Try

            ' Tag is the only channel to the form: the filled table is attached before showing,
            ' and after ShowDialog returns, Tag is read back and replaces prmHash, so the result
            ' keys come from whatever table the form leaves there.
            setCardParameter(prmHash, ReadCardTypeList, Config, TimeOut)

            'パラメータの設定
            readForm.Tag = prmHash

            '実行！！
            Dim Result As DialogResult
            Try
                ' ShowDialog blocks until the form closes; Tag is read before Dispose, and Dispose
                ' runs in Finally even if the dialog throws.
                Result = readForm.ShowDialog(parent)

                '実行結果の取得
                prmHash = CType(readForm.Tag, Hashtable)
            Finally
                readForm.Dispose()
            End Try
            Dim Status As String = DirectCast(prmHash("StatusString"), String)

            ReadResult = ReadResultEnum.None
            ' StatusString is copied to ResultMessage on success and failure alike; if the
            ' returned table lacks it, ResultMessage becomes Nothing.
            ResultMessage = DirectCast(prmHash("StatusString"), String)

            ' Only DialogResult.OK counts as success; then the detected type string is mapped to
            ' an enum, which selects the card info whose ConvertCardID reformats the raw ID bytes
            ' after byte2hex turns them into text.
            If Result = DialogResult.OK Then

                'カードの種類の設定
                ReadCardType = convertCardTypeToEnum(DirectCast(prmHash(LOADABLE_PRMLIST_DETECTCARDTYPE), String))

                '読み取ったカードIDを変換してからセットする。
                ReadCardID = GetCardInfo(ReadCardType).ConvertCardID(byte2hex(CType(prmHash(LOADABLE_PRMLIST_CARDID), Byte())))

                ReadResult = ReadResultEnum.Success

            Else

                ' Status code 902 and every other code map to the same ReadError, so the numeric
                ' code itself is not passed on to callers.
                Select Case DirectCast(prmHash("StatusCode"), Integer)
                    Case 902
                        ReadResult = ReadResultEnum.ReadError
                    Case Else
                        ReadResult = ReadResultEnum.ReadError
                End Select

                Return False

            End If
        Catch ex As Exception
            ' Exceptions not handled by the inner blocks end here, for example a Tag that is not a
            ' Hashtable or a StatusCode of an unexpected type.
            ReadResult = ReadResultEnum.UnexpectedError
            Return False
        Finally
            loadedAssembly = Nothing
        End Try

        ' Reached only on the success path; every failure returns False earlier with ReadResult
        ' already set.
        Return True
    End Function

    ''' <summary>
    ''' Fills the reader form's input table from the requested types, the raw Config string and the
    ''' timeout, with padding disabled and 0xFF recorded as the pad byte as a Byte. The reader card
    ''' type is computed again at the end to decide whether Config also carries MifarePid settings.
    ''' </summary>
    Private Sub setCardParameter(ByVal parameterHash As Hashtable, ByVal CardTypeList As List(Of CCardTypeInfo.ECardType), ByVal Config As String, ByVal TimeOut As Integer)
        Dim withTypeA As Boolean = getWithTypeA(CardTypeList)
        Dim withNFC As Boolean = getWithNFC(CardTypeList)

        parameterHash(LOADABLE_PRMLIST_MAXLENGTH) = getMaxLength(CardTypeList, withTypeA, withNFC)
        parameterHash(LOADABLE_PRMLIST_PADDING) = False
        parameterHash(LOADABLE_PRMLIST_CARFTYPE) = getCardType(CardTypeList, withTypeA, withNFC)
        parameterHash(LOADABLE_PRMLIST_TIMEOUT) = TimeOut
        parameterHash(LOADABLE_PRMLIST_PADDINGDATA) = Convert.ToByte(&HFF)
        parameterHash(LOADABLE_PRMLIST_WITHTYPEA) = withTypeA
        parameterHash(LOADABLE_PRMLIST_WITHNFC) = withNFC
        parameterHash(LOADABLE_PRMLIST_PRIVATESETING) = Config

        Dim sCardType As String = getCardType(CardTypeList, withTypeA, withNFC)
        If sCardType.Equals("MifarePid") Then
            Try
                ' Config is read as four comma-separated fields, two key strings then key number
                ' and block number; for example "k1,k2,1,4" stores KeyNo 1 and BlockNo 4 as Int16.
                ' Fewer than four fields stores nothing, while a non-numeric third field leaves
                ' the two keys stored and skips the rest.
                Dim lstPid() As String = Config.Split(","c)
                If lstPid.Length >= 4 Then
                    parameterHash(LODABLE_PRMLIST_MifareKey1) = lstPid(0)
                    parameterHash(LODABLE_PRMLIST_MifareKey2) = lstPid(1)
                    parameterHash(LODABLE_PRMLIST_KeyNo) = Convert.ToInt16(lstPid(2))
                    parameterHash(LODABLE_PRMLIST_BlockNo) = Convert.ToInt16(lstPid(3))
                End If
            Catch ex As Exception
                'パース処理が失敗したら、何もしない。初期値をセットしない

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reduces the requested types to the one card-type name the reader gets; the flags are only
    ''' set for lists of two or more. Mifare with Android gives "Android"; with Mifare alone as flag
    ''' it is the first other entry, so [Mifare, FcfGeneral] gives "FcfGeneral"; otherwise it is the
    ''' first non-Android entry, so [Felica, Ssfc] gives "Felica" and Ssfc is dropped.
    ''' </summary>
    Private Function getCardType(ByVal CardTypeList As List(Of CCardTypeInfo.ECardType), ByVal bWithTypeA As Boolean, ByVal bWithNFC As Boolean) As String
        If CardTypeList.Count > 1 Then
            If bWithTypeA AndAlso bWithNFC Then
                Return CCardTypeInfo.ECardType.Android.ToString()
            End If
            If bWithTypeA Then
                For Each [CType] As CCardTypeInfo.ECardType In CardTypeList
                    If [CType] <> CCardTypeInfo.ECardType.Mifare Then
                        Return convertCardTypeForReader([CType])
                    End If
                Next
                ' Reached when every entry is Mifare, as with a duplicated Mifare; the reader then
                ' gets an empty type.
                Return ""
            Else
                For Each [CType] As CCardTypeInfo.ECardType In CardTypeList
                    If [CType] <> CCardTypeInfo.ECardType.Android Then
                        Return convertCardTypeForReader([CType])
                    End If
                Next
                ' Reached when every entry is Android, as with a duplicated Android.
                Return ""
            End If
        ElseIf CardTypeList.Count = 1 Then
            Return convertCardTypeForReader(CardTypeList(0))
        End If
        ' Only an empty list reaches here, and GetCardID rejects that case before calling.
        Return ""
    End Function

    ''' <summary>
    ''' Follows the same branch structure as getCardType and returns the maximum read length for the
    ''' type it would pick: 272 for FcfCampus, FcfGeneral and Ssfc, 16 for everything else. For
    ''' example [Mifare, Ssfc] picks Ssfc and returns 272, while Mifare with Android returns 16. A
    ''' change to the selection rule in getCardType needs the same change here, or the length and
    ''' type sent to the reader can disagree.
    ''' </summary>
    Private Function getMaxLength(ByVal CardTypeList As List(Of CCardTypeInfo.ECardType), ByVal bWithTypeA As Boolean, ByVal bWithNFC As Boolean) As Integer
        If CardTypeList.Count > 1 Then
            If bWithTypeA AndAlso bWithNFC Then
                Return 16
            End If
            If bWithTypeA Then
                For Each [CType] As CCardTypeInfo.ECardType In CardTypeList
                    If [CType] <> CCardTypeInfo.ECardType.Mifare Then
                        Select Case ([CType])
                            Case CCardTypeInfo.ECardType.Felica
                                Return 16
                            Case CCardTypeInfo.ECardType.FcfCampus
                                Return 272
                            Case CCardTypeInfo.ECardType.FcfGeneral
                                Return 272
                            Case CCardTypeInfo.ECardType.FelicaPrivate
                                Return 16
                            Case CCardTypeInfo.ECardType.Ssfc
                                Return 272
                            Case CCardTypeInfo.ECardType.Android
                                Return 16
                            Case Else
                                Return 16
                        End Select

                    End If
                Next
                Return 16
            Else
                For Each [CType] As CCardTypeInfo.ECardType In CardTypeList
                    If [CType] <> CCardTypeInfo.ECardType.Android Then
                        Select Case ([CType])
                            Case CCardTypeInfo.ECardType.Felica
                                Return 16
                            Case CCardTypeInfo.ECardType.FcfCampus
                                Return 272
                            Case CCardTypeInfo.ECardType.FcfGeneral
                                Return 272
                            Case CCardTypeInfo.ECardType.FelicaPrivate
                                Return 16
                            Case CCardTypeInfo.ECardType.Ssfc
                                Return 272
                            Case Else
                                Return 16
                        End Select
                    End If
                Next
                Return 16
            End If
        ElseIf CardTypeList.Count = 1 Then
            Select Case CardTypeList(0)
                Case CCardTypeInfo.ECardType.Mifare
                    Return 16
                Case CCardTypeInfo.ECardType.Felica
                    Return 16
                Case CCardTypeInfo.ECardType.FcfCampus
                    Return 272
                Case CCardTypeInfo.ECardType.FcfGeneral
                    Return 272
                Case CCardTypeInfo.ECardType.FelicaPrivate
                    Return 16
                Case CCardTypeInfo.ECardType.Ssfc
                    Return 272
                Case CCardTypeInfo.ECardType.Android
                    Return 16
                Case Else
                    Return 16
            End Select
        End If
        Return 16

    End Function

    ''' <summary>
    ''' True only when two or more types are requested and one is Mifare; a lone Mifare gives False
    ''' and reaches the reader as the card type "TypeA" instead.
    ''' </summary>
    Private Function getWithTypeA(ByVal CardTypeList As List(Of CCardTypeInfo.ECardType)) As Boolean
        If CardTypeList.Count > 1 Then
            For Each [CType] As CCardTypeInfo.ECardType In CardTypeList
                If [CType] = CCardTypeInfo.ECardType.Mifare Then
                    Return True
                End If
            Next
            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' True only when two or more types are requested and one is Android; a lone Android gives
    ''' False and is sent as the card type "Android".
    ''' </summary>
    Private Function getWithNFC(ByVal CardTypeList As List(Of CCardTypeInfo.ECardType)) As Boolean
        If CardTypeList.Count > 1 Then
            For Each [CType] As CCardTypeInfo.ECardType In CardTypeList
                If [CType] = CCardTypeInfo.ECardType.Android Then
                    Return True
                End If
            Next
            Return False
        End If
        Return False
    End Function


    ''' <summary>
    ''' Maps enum values to the names the reader form expects; only Mifare and Felica are renamed,
    ''' and every other value uses its enum name, which is how "MifarePid" reaches the check in
    ''' setCardParameter.
    ''' </summary>
    Private Function convertCardTypeForReader(ByVal oCardtype As CCardTypeInfo.ECardType) As String
        Select Case oCardtype
            Case CCardTypeInfo.ECardType.Mifare
                Return "TypeA"
            Case CCardTypeInfo.ECardType.Felica
                Return "Felica"
            Case Else
                Return oCardtype.ToString()
        End Select

    End Function

    ''' <summary>
    ''' Maps the type string returned by the form back to the enum, accepting several spellings for
    ''' Mifare, Felica, MifarePid and Android; any other string must match an enum name with exact
    ''' case, and anything unparsable, including Nothing, yields None.
    ''' </summary>
    Private Function convertCardTypeToEnum(ByVal sCardType As String) As CCardTypeInfo.ECardType
        Try
            Select Case (sCardType)
                Case "TypeA", "Mifare", "TYEPEA",
                    "MIFARE"
                    Return CCardTypeInfo.ECardType.Mifare
                Case "Felica", "FeliCa", "FELICA"
                    Return CCardTypeInfo.ECardType.Felica
                Case "MifarePid", "MifarePID", "MIFAREPID"
                    Return CCardTypeInfo.ECardType.MifarePid
                Case "Android", "ANDROID"
                    Return CCardTypeInfo.ECardType.Android
                Case Else
                    Return DirectCast([Enum].Parse(GetType(CCardTypeInfo.ECardType), sCardType), CCardTypeInfo.ECardType)
            End Select
        Catch ex As Exception
            Return CCardTypeInfo.ECardType.None
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Javaへ渡されるプラグイン用パラメータ設定データを確認し、自身が解析する設定かどうかを判断します。
    ''' </summary>
    ''' <param name="config">プラグイン用パラメータ設定データ</param>
    ''' <returns>True:自身が解析する設定 False:自身が解析する設定ではない</returns>
    ''' <remarks></remarks>
    Public Overrides Function IsTargetConfigData(ByVal config As Byte()) As Boolean

        ' The reader name is the four ASCII bytes at offsets 100 to 103 of the block.
        Dim ReaderNameArray As Byte() = New Byte(3) {}

        Dim ReaderName As String = ""


        Try
            '引数のデータが存在しているか
            If config.Length > CONFIG_INDEX_READERNAME Then
                ' The length check only ensures offset 100 exists; a block of 101 to 103 bytes
                ' makes Array.Copy throw, and the Catch turns that into False, as it does for a
                ' Nothing block.
                Array.Copy(config, CONFIG_INDEX_READERNAME, ReaderNameArray, 0, 4)

                ReaderName = Encoding.ASCII.GetString(ReaderNameArray)

                ' Three names are accepted, the two TheMe750 reader names and the SCL010 name, so
                ' this one plugin claims configuration from both of its setups.
                If Not CONFIG_VALUE_READERNAME.Equals(ReaderName) AndAlso
                   Not CONFIG_VALUE_READERNAME_PRIVATE.Equals(ReaderName) AndAlso
                   Not CONFIG_VALUE_READERNAME_SCL010.Equals(ReaderName) Then
                    Return False

                End If

                Return True
            Else

                Return False

            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Javaへ渡されるプラグイン用パラメータ設定データを解析し、そこに存在する設定データを返します。
    ''' </summary>
    ''' <param name="config">プラグイン用パラメータデータ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function AnalyzeConfigData(ByVal config As Byte()) As Dictionary(Of String, String)
        ' An empty dictionary rather than Nothing is returned when no SSFC section is found, so
        ' callers can use the result without a null check.
        Dim AuthCardPrmDic As New Dictionary(Of String, String)
        Dim ssfcConfigData As Byte() = getSsfcConfig(config)
        If (ssfcConfigData Is Nothing) Then
            Return AuthCardPrmDic
        End If
        AuthCardPrmDic = CCardInfo_Ssfc.AnalyzeConfig(ssfcConfigData)
        Return AuthCardPrmDic

    End Function
    ''' <summary>
    ''' Finds the SSFC section by the card-type byte at offset 108: if that byte is 0x31 the section
    ''' starts there, and if it is the TypeA value 0x10 the next entry at 108+16=124 is checked for
    ''' 0x31. The block is not length-checked, so it must hold at least 236 or 252 bytes to cover
    ''' the 128 copied bytes; shorter input throws out of AnalyzeConfigData.
    ''' </summary>
    Private Shared Function getSsfcConfig(ByVal config As Byte()) As Byte()
        Dim ssfcConfigData As Byte() = Nothing
        If config(CONFIG_INDEX_FIRSTCARDTYPE) = CONFIG_VALUE_CARDTYPE_TYPEA Then

            '先頭のカードタイプがTypeAの場合のSsfc設定データ抽出
            If config(CONFIG_INDEX_FIRSTCARDTYPE + CONFIG_VALUE_TYPEA_LENGTH) = CONFIG_VALUE_CARDTYPE_SSFC Then
                ' New Byte(128) has upper bound 128, so the buffer holds 129 bytes and the last
                ' one stays zero after 128 are copied.
                ssfcConfigData = New Byte(CONFIG_VALUE_SSFC_LENGTH) {}
                Array.Copy(config, CONFIG_INDEX_FIRSTCARDTYPE + CONFIG_VALUE_TYPEA_LENGTH, ssfcConfigData, 0, CONFIG_VALUE_SSFC_LENGTH)
            Else
                'SSFC設定データなし
            End If
        ElseIf config(CONFIG_INDEX_FIRSTCARDTYPE) = CONFIG_VALUE_CARDTYPE_SSFC Then

            '先頭のカードタイプがSsfcの場合
            ssfcConfigData = New Byte(CONFIG_VALUE_SSFC_LENGTH) {}
            Array.Copy(config, CONFIG_INDEX_FIRSTCARDTYPE, ssfcConfigData, 0, CONFIG_VALUE_SSFC_LENGTH)

        Else

            'その他カードタイプ及びSSFC設定データなし
        End If
        Return ssfcConfigData
    End Function

    ''' <summary>
    ''' プラグインがインストールされているレジストリから認証プラグインのインストールディレクトリを取得する。
    ''' </summary>
    ''' <param name="RegPath">参照するレジストリパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function getInstallBasePath(ByVal RegPath As String) As String

        ' Opens the HKLM key read-only; a missing key gives an empty string, and a missing value
        ' also gives an empty string because Convert.ToString turns Nothing into String.Empty.
        Using akey As RegistryKey = Registry.LocalMachine.OpenSubKey(RegPath, False)

            If akey Is Nothing Then
                Return ""
            End If

            Dim sPath As String = Convert.ToString(akey.GetValue(REG_KEY_NAME))

            Return sPath
        End Using

	End Function


End Class
End Namespace
