' Runs a Mifare PID card-reading form from a plugin DLL loaded by reflection. The two Mifare keys,
' the block and key numbers and the Type A mode travel to the form in a Hashtable set as its Tag.
' The CPidCardSuper base supplies the installation check, the DLL path and the result fields,
' configured by this class's three overrides. GetFormName picks the form type to create: when the
' AU205HPath registry value is set, the AU205H wait-card window replaces the Gemalto Mifare form.
' The status code read back from Tag separates reader-connection failures, which show a message,
' from card-detect failures.
Imports Microsoft.Win32
Imports DRADEVIO.bt.Library.UserAuth.Resource

Public Class CMifarePidCardPlugin
    Inherits CPidCardSuper

#Region "Enum"
    ''' <summary>
    ''' ShowDialog tests only BadConnectReader, so every other code, including the key and
    ''' authentication errors, ends up as CardDetectError.
    ''' </summary>
    Public Enum ErrorCodeEnum
        UnkownError = 9                 'その他のエラー（汎用エラー）
        TimeOut = 900                   'タイムアウト
        BadConnectReader = 901          '読み取り装置との通信エラー
        BadConnectCard = 902            'カードとの通信エラー（基本使わない）
        LoadKeyAErr = 101               'キーAロードエラー
        LoadKeyBErr = 102               'キーBロードエラー
        AuthenticationKeyAErr = 103     'キーA認証エラー
        AuthenticationKeyBErr = 104     'キーB認証エラー
        GetPid = 105                    'PIDを取得するためのカード読込処理に失敗
        GetUid = 106                    'UIDを取得するためのカード読込処理に失敗
        GetAtr = 107                    'シリアルナンバーを取得するためのカード読込処理に失敗
        Success = 0                     '成功
    End Enum

#End Region

#Region "Constant"
    Private Const EXEFILENAME As String = "\GemaltoMifare.dll"
    Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
    Private Const KEY_NAME As String = "AU201MifarePidPath"
    Private Const CARD_ASSEMBLY As String = _
        "DRADEVIO.bt.psda.Library.GemaltoMifare.CardReadingForm"

    ''' <summary>
    ''' Read from the same registry key as PATH_REG_KEY; a non-empty value switches which form type
    ''' is created.
    ''' </summary>
    Private Const KEY_NAME_205H As String = "AU205HPath" 'iNDALA 205H
    Private Const AU205HEXEFILENAME As String = "\AU205HPlugin.dll" 'iNDALA 205H
    Private Const AU205CARD_ASSEMBLY As String = "DRADEVIO.bt.psda.Library.AU205HPlugin.WaitCardWindow"


    Private Const LODABLE_PRMLIST_MifareKey1 As String = "MifareKey1"
    Private Const LODABLE_PRMLIST_MifareKey2 As String = "MifareKey2"
    Private Const LODABLE_PRMLIST_BlockNo As String = "BlockNo"
    Private Const LODABLE_PRMLIST_KeyNo As String = "KeyNo"
    Private Const LODABLE_PRMLIST_TypeAMode As String = "TypeAMode"
    Public Const TYPEAMODE_PID As String = "PID"
    Public Const TYPEAMODE_UID As String = "UID"

#End Region

#Region "Member Variable"
    Private myMifareKey1 As String
    Private myMifareKey2 As String
    Private myBlockNo As String
    Private myKeyNo As String
    Private myTypeAMode As String

#End Region


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns True only on OK; an exception returns False without changing ReadResult.
    ''' </summary>
    Public Overloads Overrides Function ShowDialog(ByVal parent As Form) As Boolean
        'カード読み込み機能がインストールされていないか確認する
        If Me.IsInstalled() = False Then
            Return False
        End If

        Dim asm As System.Reflection.Assembly
        Dim parmsHash As New Hashtable
        Dim dlg As Form = Nothing
        Dim iStatusCode As Int32

        Try
            ' Load Assembly
            asm = System.Reflection.Assembly.LoadFrom(Me.getAppPath)
            ' GetFormName rereads the registry on every call. An empty name, or a type not found
            ' in the loaded assembly, ends in the catch block, so the call returns False.
            Dim dialogType As System.Type = asm.GetType(GetFormName())
            dlg = CType(asm.CreateInstance(dialogType.FullName), Form)

            setCardParameter(parmsHash)
            ' Start AU201
            dlg.Tag = parmsHash
            Dim result As DialogResult = dlg.ShowDialog(parent) ' カード読み込みダイアログの表示 

            parmsHash = CType(dlg.Tag, Hashtable)

            If result = DialogResult.OK Then
                ' Convert.ToString turns a missing card ID entry into an empty string.
                m_CardID = Convert.ToString(parmsHash(LODABLE_PRMLIST_CARDID))
                m_ReadResult = ReadResultEnum.Success.ToString
            Else
                'OpenDeviceのエラーメッセージ
                iStatusCode = Convert.ToInt32(parmsHash(LODABLE_PRMLIST_STATUSCODE))
                ' Only 901 shows the localized OPEN_DEVICE_ERROR message to the user.
                If iStatusCode = CMifarePidCardPlugin.ErrorCodeEnum.BadConnectReader Then
                    m_ReadResult = ReadResultEnum.OpenDeviceError.ToString
                    MessageBox.Show(CResourceUtility.getResource("OPEN_DEVICE_ERROR"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    m_ReadResult = ReadResultEnum.CardDetectError.ToString
                End If
                Return False
            End If

        Catch ex As Exception
            Return False
        Finally
            asm = Nothing
            If dlg IsNot Nothing Then dlg.Dispose()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' PID mode right-pads the ID with "F" to 32 characters, so a 20-character ID gains 12 "F"s.
    ''' UID mode returns the ID as read, and an empty stored ID comes back as 32 "F"s in PID mode.
    ''' </summary>
    Public Overloads Property CardID() As String
        Get
            If m_CardID Is Nothing Then Return ""
            Return If(myTypeAMode = TYPEAMODE_UID, m_CardID, m_CardID.PadRight(32, "F"c))
        End Get
        Set(ByVal Value As String)
            m_CardID = Value
        End Set
    End Property

    Public Property MifareKey1() As String
        Get
            Return myMifareKey1
        End Get
        Set(ByVal Value As String)
            myMifareKey1 = Value
        End Set
    End Property

    Public Property MifareKey2() As String
        Get
            Return myMifareKey2
        End Get
        Set(ByVal Value As String)
            myMifareKey2 = Value
        End Set
    End Property

    Public Property BlockNo() As String
        Get
            Return myBlockNo
        End Get
        Set(ByVal Value As String)
            myBlockNo = Value
        End Set
    End Property
    Public Property KeyNo() As String
        Get
            Return myKeyNo
        End Get
        Set(ByVal Value As String)
            myKeyNo = Value
        End Set
    End Property
    Public Property TypeAMode() As String
        Get
            Return myTypeAMode
        End Get
        Set(ByVal Value As String)
            myTypeAMode = Value
        End Set
    End Property

    ''' <summary>
    ''' These three overrides give the base class this reader's DLL file name, registry value name
    ''' and registry key path.
    ''' </summary>
    Protected Overrides ReadOnly Property PluginExeFileName() As String
        Get
            Return EXEFILENAME
        End Get
    End Property

    Protected Overrides ReadOnly Property PluginKeyName() As String
        Get
            Return KEY_NAME
        End Get
    End Property

    Protected Overrides ReadOnly Property PluginPathRegKey() As String
        Get
            Return PATH_REG_KEY
        End Get
    End Property

    ''' <summary>
    ''' Key, block and key number values are passed as stored, including Nothing. Only TypeAMode is
    ''' normalized, so that the form always receives either UID or PID.
    ''' </summary>
    Private Sub setCardParameter(ByVal parameterHash As Hashtable)
        parameterHash.Add(LODABLE_PRMLIST_PADDING, False)
        parameterHash.Add(LODABLE_PRMLIST_PADDINGDATA, Convert.ToByte(255))
        ' Fixed values: TimeOut 10 and MaxLength 256, with padding off and 255 as the pad byte.
        parameterHash.Add(LODABLE_PRMLIST_TIMEOUT, 10)
        parameterHash.Add(LODABLE_PRMLIST_MAXLENGTH, 256)
        parameterHash.Add(LODABLE_PRMLIST_MifareKey1, myMifareKey1)
        parameterHash.Add(LODABLE_PRMLIST_MifareKey2, myMifareKey2)
        parameterHash.Add(LODABLE_PRMLIST_BlockNo, myBlockNo)
        parameterHash.Add(LODABLE_PRMLIST_KeyNo, myKeyNo)
        If myTypeAMode = TYPEAMODE_UID Then
            parameterHash.Add(LODABLE_PRMLIST_TypeAMode, TYPEAMODE_UID)
        Else
            parameterHash.Add(LODABLE_PRMLIST_TypeAMode, TYPEAMODE_PID)
        End If

    End Sub

    'iNDALA 205H: If the 205H card reader is registered, the form to open is the wait card window of AU205HPlugin
    'Otherwise, it is the card reading form of GemaltoMifare
    Private Function GetFormName() As String
        ' A missing key returns an empty form name, which makes ShowDialog fail instead of falling
        ' back to the Gemalto form.
        Dim reg5 As RegistryKey = _
        Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)

        If reg5 Is Nothing Then
            Return ""
        End If

        Dim sBasePath5 As String = Convert.ToString(reg5.GetValue(KEY_NAME_205H))
        reg5.Close()
        ' Only presence matters: any non-empty path selects the AU205H window, while an empty or
        ' missing value keeps CARD_ASSEMBLY.
        If Not String.IsNullOrEmpty(sBasePath5) Then
            Return AU205CARD_ASSEMBLY
        End If
        Return CARD_ASSEMBLY

    End Function


End Class
