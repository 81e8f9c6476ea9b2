' Finds a card-reader plugin through an install folder stored in the registry, loads it by
' reflection, shows its reading form modally and turns the returned card ID bytes into an
' uppercase hex string. Callers set MaxLength, CardType, WithTypeA and WithNFC before ShowDialog.
' setCardParameter packs these into a Hashtable that goes to the form through its Tag, and the
' form hands its results back through the same Tag. ShowDialog first calls IsInstalled, which
' checks that both the plugin file and the card module exist in the base path. After a read that
' gets a reply, ResultCode, ResultMessage, CardID and CardType hold its outcome.
Imports System.Runtime.Remoting
Imports System.Reflection
Imports System.IO
Imports Microsoft.Win32
Imports System.Windows.Forms

''' <summary>
''' ソニーFAE製カードの操作抽象クラス
''' </summary>
''' <remarks></remarks>
Public Class CSsfcCard
    ''' <summary>
    ''' Joined onto the install folder by getAppPath and loaded with Assembly.LoadFrom, so it must
    ''' be a .NET assembly containing CARD_ASSEMBLY.
    ''' </summary>
    Private Const EXEFILENAME = "SecureICCardPlugin2.dll"
    Private Const PATH_REG_KEY = "SOFTWARE\DRADEVIO\PSDAV2"
    Private Const KEY_NAME = "AU201Ver210Path"
    Private Const SSFC_MODULE_NAME = "kmifaf.dll"
    ''' <summary>
    ''' Full name of the Form type that ShowDialog looks up inside the plugin assembly and
    ''' instantiates.
    ''' </summary>
    Private Const CARD_ASSEMBLY = "DRADEVIO.bt.psda.Library.SecureICCardPlugin.CardReadingForm"

    ''' <summary>
    ''' PluginCardReaderに渡すパラメータキーワード
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOADABLE_PRMLIST_MAXLENGTH As String = "MaxLength"
    Public Const LOADABLE_PRMLIST_PADDING As String = "Padding"
    Public Const LOADABLE_PRMLIST_CARFTYPE As String = "CardType"
    Public Const LOADABLE_PRMLIST_TIMEOUT As String = "TimeOut"
    Public Const LOADABLE_PRMLIST_PADDINGDATA As String = "PaddingData"
    Public Const LOADABLE_PRMLIST_WITHTYPEA As String = "WithTypeA"
    Public Const LOADABLE_PRMLIST_CARDID As String = "CardID"
    Public Const LOADABLE_PRMLIST_DETECTCARDTYPE As String = "DetectCardType"
    Public Const LOADABLE_PRMLIST_WITHNFC As String = "WithNFC"

    Private m_CardID As String = ""
    Private m_ShowOpenDeviceError As Boolean = True
    Private m_ReadResult As Integer = 0
    Private m_ResultMessage As String = ""
    ''' <summary>
    ''' Set once in the constructor and empty when the registry key or value is missing;
    ''' Path.Combine("", name) then yields the bare file name, resolved against the current
    ''' directory.
    ''' </summary>
    Private m_BasePath As String

    Private m_ReadDialogName As String = ""

    Private m_MaxLength As Integer = 255                      ' カードの最大バイト数
    Private m_CardType As String = ""                             ' カードの種類
    Private m_WithTypeA As Boolean = False                      ' TypeAカード(Mifare) を検出する場合true
    Private m_WithNFC As Boolean = False                      ' NFCカード を検出する場合true

    Public Sub New()
        m_BasePath = getInstallBasePath()
        ' Default card type sent to the plugin as CardType; a successful read replaces it with the
        ' type the plugin detected.
        m_CardType = "Ssfc"
    End Sub

    'レジストリから「伝票マネージャーVer210」のインストールフォルダを取得する
    Private Function getInstallBasePath() As String
        Dim retv As String = ""
        ' Opened read-only; a missing key gives Nothing and therefore an empty base path.
        Dim OpenPg As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If (OpenPg Is Nothing) Then
            Return ""
        End If
        ' Convert.ToString turns a missing value (Nothing) into "", so an absent value also leaves
        ' the base path empty.
        retv = Convert.ToString(OpenPg.GetValue(KEY_NAME))
        OpenPg.Close()
        Return retv
    End Function

    Public Property CardID() As String
        Get
            ' Guards against Nothing stored through the setter, so callers always get a string.
            If m_CardID Is Nothing Then Return ""
            Return m_CardID
        End Get
        Set(ByVal Value As String)
            m_CardID = Value
        End Set
    End Property


    Public ReadOnly Property ResultMessage() As String
        Get
            Return m_ResultMessage
        End Get
    End Property

    Public ReadOnly Property ResultCode() As Integer
        Get
            Return m_ReadResult
        End Get
    End Property

    ''' <summary>
    ''' カードリーダーを起動する
    ''' </summary>
    ''' <returns>成功時true</returns>
    ''' <remarks></remarks>
    Public Function ShowDialog(ByVal parent As Form) As Boolean
        ' Returns early without touching ResultCode or ResultMessage, so they keep the values from
        ' any earlier call.
        If Not (Me.IsInstalled) Then
            Return False
        End If

        Dim addInfo As String = Me.getAppPath

        Dim pluginAssembly As Assembly = Nothing
        Dim cardreaderForm As Form = Nothing
        Dim result As DialogResult
        Dim parameterHash As Hashtable
        Dim objectType As Type
        Dim returnHash As Hashtable = Nothing

        Try
            pluginAssembly = Assembly.LoadFrom(addInfo)

            parameterHash = New Hashtable

            ' GetType returns Nothing when the type is absent; objectType.FullName then throws,
            ' and the Catch turns that into False.
            objectType = pluginAssembly.GetType(CARD_ASSEMBLY)
            setCardParameter(parameterHash)

            cardreaderForm = CType(pluginAssembly.CreateInstance(objectType.FullName), Form)

            ' The Tag carries data both ways: parameters go in here, and the plugin's result
            ' Hashtable is read from it after the dialog closes.
            cardreaderForm.Tag = parameterHash

            result = cardreaderForm.ShowDialog(parent)
            ' The Tag must now hold a Hashtable with StatusCode and StatusString; a wrong type
            ' makes the cast throw, which ends in False.
            returnHash = CType(cardreaderForm.Tag, Hashtable)

            m_ReadResult = DirectCast(returnHash("StatusCode"), Integer)
            m_ResultMessage = DirectCast(returnHash("StatusString"), String)

            ' Success is decided only by StatusCode 0; the DialogResult in result is never
            ' consulted.
            Select Case m_ReadResult
                Case 0
                    Dim cardIdbyte As Byte()
                    cardIdbyte = CType(returnHash.Item(CSsfcCard.LOADABLE_PRMLIST_CARDID), Byte())
                    ' Each byte becomes two hex digits, e.g. bytes 01 and AB give "01AB".
                    m_CardID = Me.byte2hex(cardIdbyte)
                    m_CardType = DirectCast(returnHash.Item(CSsfcCard.LOADABLE_PRMLIST_DETECTCARDTYPE), String)
                    Exit Select
                Case Else
                    Return False
            End Select
        Catch ex As System.Exception
            Return False
        Finally
            ' Runs on every exit, including the Return statements inside Try; the loaded assembly
            ' stays in the AppDomain, since only the local reference is dropped.
            If cardreaderForm IsNot Nothing Then cardreaderForm.Dispose()
            pluginAssembly = Nothing
        End Try
        ' Reached only when StatusCode was 0 and no exception occurred.
        Return True
    End Function

    Public Property CardType() As String
        Get
            Return m_CardType
        End Get
        Set(ByVal Value As String)
            m_CardType = Value
        End Set
    End Property

    ' TypeAカード (Mifere) を検出する場合true
    Public Property WithTypeA() As Boolean
        Get
            Return m_WithTypeA
        End Get
        Set(ByVal Value As Boolean)
            m_WithTypeA = Value
        End Set
    End Property

    ' NFCカード を検出する場合true
    Public Property WithNFC() As Boolean
        Get
            Return m_WithNFC
        End Get
        Set(ByVal Value As Boolean)
            m_WithNFC = Value
        End Set
    End Property

    ''' <summary>
    ''' カードの最大バイト数
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MaxLength() As Integer
        Get
            Return m_MaxLength
        End Get
        Set(ByVal Value As Integer)
            m_MaxLength = Value
        End Set
    End Property

    ''' <summary>
    ''' ソニーFAEカードを読み取るためのモジュールのインストール状況をしらべる
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsInstalled() As Boolean
        Dim fi As FileInfo
        Dim filePath As String

        filePath = Me.getAppPath
        fi = New FileInfo(filePath)
        If Not fi.Exists Then
            Return False
        End If
        ' The card module is not loaded here; only its presence next to the plugin is required.
        filePath = Me.getSsfcModulePath()
        fi = New FileInfo(filePath)
        If Not fi.Exists Then
            Return False
        End If
        Return True
    End Function

    Private Function getAppPath() As String
        Return Path.Combine(m_BasePath, EXEFILENAME)
    End Function

    Private Function getSsfcModulePath() As String
        Return Path.Combine(m_BasePath, SSFC_MODULE_NAME)
    End Function

    Private Function byte2hex(ByVal byteData As Byte()) As String
        Dim hex As String = ""
        ' A Nothing or empty array gives an empty ID rather than an exception.
        If byteData Is Nothing OrElse byteData.Length = 0 Then
            Return ""
        End If
        Dim i As Integer
        For i = 0 To byteData.Length - 1
            ' X2 keeps leading zeros, so the result is always twice as long as the byte array.
            hex &= byteData(i).ToString("X2")
        Next
        Return hex
    End Function

    ''' <summary>
    ''' カード読み取りパラメータをセット
    ''' </summary>
    ''' <param name="parameterHash"></param>
    ''' <remarks></remarks>
    Private Sub setCardParameter(ByVal parameterHash As Hashtable)
        ' Hashtable.Add throws on a duplicate key, so this must run once on a fresh table;
        ' ShowDialog creates a new one for each call.
        parameterHash.Add(LOADABLE_PRMLIST_MAXLENGTH, MaxLength)
        parameterHash.Add(LOADABLE_PRMLIST_PADDING, False) '2013.09.06 Fセ側での修正に合わせ,すべての長さのカードに対しFで右詰めを行うように変更
        parameterHash.Add(LOADABLE_PRMLIST_CARFTYPE, CardType)
        ' Fixed value, not exposed as a property.
        parameterHash.Add(LOADABLE_PRMLIST_TIMEOUT, 5)
        ' &HFF becomes the byte 255, sent as the padding value even though Padding is False.
        parameterHash.Add(LOADABLE_PRMLIST_PADDINGDATA, Convert.ToByte(&HFF))
        parameterHash.Add(LOADABLE_PRMLIST_WITHTYPEA, WithTypeA)
        parameterHash.Add(LOADABLE_PRMLIST_WITHNFC, WithNFC)
    End Sub

    ''' <summary>
    ''' ソニーFAE製カードの生データをAccessDAに登録する形式に変換する
    ''' </summary>
    ''' <param name="originalData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSsfcCardDataDAFormat(ByVal originalData As String) As String
        ' originalData needs at least 60 characters or Substring throws. Example: a 64-character
        ' input gives characters 32 to 59 (28 chars), plus "FF" twice, making 32 chars, followed
        ' by the whole input, for 96 in total.
        Dim processingData As String = originalData.Substring(32, 28)
        processingData = processingData + 255.ToString("X2") + 255.ToString("X2")
        Dim dataDAFormat As String = processingData + originalData
        Return dataDAFormat
    End Function

    ''' <summary>
    ''' Shared by all instances and created lazily on the first getResource call.
    ''' </summary>
    Private Shared rm As System.Resources.ResourceManager

    Private Function getResource(ByVal resourceID As String) As String
        Try
            If rm Is Nothing Then
                rm = New System.Resources.ResourceManager("DRADEVIO.bt.Library.UserAuth.AuthInfoRegist", Me.GetType().Assembly)
            End If

            ' VB compares a string with Nothing as with "", so an empty resource string also falls
            ' back to the ID.
            If rm.GetString(resourceID) = Nothing Then
                Return resourceID
            Else
                Return rm.GetString(resourceID)
            End If

        Catch ex As Exception
            ' Any failure, such as a missing resource set, returns the ID itself.
            Return resourceID
        Finally
        End Try
    End Function

End Class
