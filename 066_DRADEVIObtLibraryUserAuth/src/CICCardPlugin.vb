' Locates an IC-card reader plugin DLL through a machine-wide registry value, loads it by
' reflection and runs its card-reading form as a modal dialog. The constructor reads the install
' folder once, and both IsInstalled and ShowDialog build the DLL path from it. ShowDialog packs
' the reader settings (card type, Type A and NFC flags, private setting) into a Hashtable passed
' through the form's Tag. It then reads the status, the card ID bytes and the detected card type
' back from the same Tag. After a call, ReadResult, ResultCode, ResultMessage, CardID and CardType
' report the outcome, with the card type mapped to the caller-facing names.
Imports Microsoft.Win32
Imports System.IO
Imports DRADEVIO.bt.Library.UserAuth.Resource

Public Class CICCardPlugin

#Region "Member Variable"
    ''' <summary>
    ''' Holds the card ID as an uppercase hex string after a successful read; it starts empty.
    ''' </summary>
    Private m_CardID As String = ""
    Private m_ShowOpenDeviceError As Boolean = True
    ''' <summary>
    ''' Status kept as text: ReadResult maps it to the enum and ResultCode returns it unchanged.
    ''' </summary>
    Private m_ReadResult As String = ""
    Private m_ResultMessage As String = ""
    ''' <summary>
    ''' Install folder read in the constructor. It is empty when the registry key or value is
    ''' missing, so the DLL path then becomes just the file name with its leading backslash.
    ''' </summary>
    Private m_BasePath As String

#End Region

#Region "Constant"
    ''' <summary>
    ''' Appended directly to m_BasePath, so the leading backslash acts as the path separator.
    ''' </summary>
    Private Const EXEFILENAME As String = "\SecureICCardPlugin2.dll"
    Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
    Private Const KEY_NAME As String = "AU201Ver210Path"
    Private Const CARD_ASSEMBLY As String = _
            "DRADEVIO.bt.psda.Library.SecureICCardPlugin.CardReadingForm"

    ''' <summary>
    ''' Hashtable keys exchanged with the plugin form through its Tag; these strings are the names
    ''' the two sides share.
    ''' </summary>
    Public Const LOADABLE_PRMLIST_MAXLENGTH As String = "MaxLength"
    Public Const LOADABLE_PRMLIST_PADDING As String = "Padding"
    Public Const LOADABLE_PRMLIST_CARFTYPE As String = "CardType"
    Public Const LOADABLE_PRMLIST_TIMEOUT As String = "TimeOut"
    Public Const LOADABLE_PRMLIST_PADDINGDATA As String = "PaddingData"
    Public Const LOADABLE_PRMLIST_WITHTYPEA As String = "WithTypeA"
    Public Const LOADABLE_PRMLIST_PRIVATESETING As String = "PrivateSetting"
    Public Const LOADABLE_PRMLIST_CARDID As String = "CardID"
    Public Const LOADABLE_PRMLIST_DETECTCARDTYPE As String = "DetectCardType"
    Public Const LOADABLE_PRMLIST_WITHNFC As String = "WithNFC"
    ' 2015/07/20 INFO:Android Add Strat
    Public Const CARD_ANDROID As String = "Android"
    ' 2015/07/20 INFO:Android Add End

#End Region

#Region "Enum"
    ''' <summary>
    ''' ReadResult converts the stored status string back to this enum by comparing it with each
    ''' member's name.
    ''' </summary>
    Public Enum ReadResultEnum
        None
        Success
        DuplicateError
        OpenDeviceError
        CardDetectError
        UserCancel
    End Enum

#End Region

#Region "Constructor"
    ''' <summary>
    ''' The install path is resolved only here, so a later registry change is not seen by this
    ''' instance.
    ''' </summary>
    Sub New()
        m_BasePath = getInstallBasePath()
    End Sub
#End Region

#Region "PrivateMethod"
    '    ''' <summary>
    '    ''' AU201のインストールバスの取得を行う 
    '    ''' </summary>
    '    ''' <returns>インストール先のバス情報</returns>
    '    ''' <remarks></remarks>
    Private Function getInstallBasePath() As String
        ' Opened read-only under HKEY_LOCAL_MACHINE; a missing key yields an empty base path
        ' rather than an error.
        Dim reg As RegistryKey = _
        Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If reg Is Nothing Then
            Return ""
        End If

        ' A missing value is Nothing, which Convert.ToString turns into an empty string.
        Dim sBasePath As String = Convert.ToString(reg.GetValue(KEY_NAME))
        reg.Close()

        Return sBasePath
    End Function

#End Region

#Region "ReadResult"
    Public ReadOnly Property ReadResult() As ReadResultEnum
        Get
            ' Any string that matches no member name yields None, including the empty initial
            ' value and Nothing.
            Select Case m_ReadResult
                Case ReadResultEnum.Success.ToString
                    Return ReadResultEnum.Success

                Case ReadResultEnum.DuplicateError.ToString
                    Return ReadResultEnum.DuplicateError

                Case ReadResultEnum.OpenDeviceError.ToString
                    Return ReadResultEnum.OpenDeviceError

                Case ReadResultEnum.UserCancel.ToString
                    Return ReadResultEnum.UserCancel

                Case ReadResultEnum.CardDetectError.ToString
                    Return ReadResultEnum.CardDetectError
            End Select

            Return ReadResultEnum.None
        End Get
    End Property

#End Region

#Region "CardInfo"
    Public Property CardID() As String
        Get
            If m_CardID Is Nothing Then Return ""
            Return m_CardID
        End Get
        Set(ByVal Value As String)
            m_CardID = Value
        End Set
    End Property

    Public Property ShowOpenDeviceError() As Boolean
        Get
            Return m_ShowOpenDeviceError
        End Get
        Set(ByVal Value As Boolean)
            m_ShowOpenDeviceError = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the same StatusString text as ResultCode, because ShowDialog fills both from one
    ''' Hashtable entry.
    ''' </summary>
    Public ReadOnly Property ResultMessage() As String
        Get
            Return m_ResultMessage
        End Get
    End Property
    Public ReadOnly Property ResultCode() As String
        Get
            Return m_ReadResult
        End Get
    End Property
#End Region

#Region "PublicMethod"
    ''' <summary>
    ''' Returns True only when the dialog closes with OK. It returns False for a missing DLL, for
    ''' any other dialog result, and for any exception, including a form type name that is not found
    ''' in the assembly.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal parent As Form) As Boolean
        '        'カード読み込み機能がインストールされていないか確認する 
        If Me.IsInstalled = False Then
            Return False
        End If

        Dim sAppFile As String
        sAppFile = Me.getAppPath
        Dim asm As System.Reflection.Assembly
        Dim parmsHash As New Hashtable
        Dim dlg As Form = Nothing

        Try
            '            ' Load Assembly
            asm = System.Reflection.Assembly.LoadFrom(sAppFile)
            Dim dialogType As System.Type = asm.GetType(CARD_ASSEMBLY)
            dlg = CType(asm.CreateInstance(dialogType.FullName), Form)

            ' Parameters are built after the form is created and before it is shown, because the
            ' form receives them through Tag.
            Call setCardParameter(parmsHash)
            ' Start AU201
            dlg.Tag = parmsHash
            Dim result As DialogResult = dlg.ShowDialog(parent) ' カード読み込みダイアログの表示 
            ' Results are taken from whatever Hashtable sits in Tag after the dialog closes.
            parmsHash = CType(dlg.Tag, Hashtable)

            ' Set before the OK check, so after a cancel or failure ReadResult and ResultCode
            ' report the plugin's own status string. A missing entry leaves them Nothing, which
            ' ReadResult maps to None.
            Me.m_ReadResult = DirectCast(parmsHash.Item("StatusString"), String)
            Me.m_ResultMessage = DirectCast(parmsHash.Item("StatusString"), String)

            If result = DialogResult.OK Then

                Dim bCardIDbyte As Byte()
                'CARDIDの取得
                bCardIDbyte = CType(parmsHash.Item(LOADABLE_PRMLIST_CARDID), Byte())
                ' Each byte becomes two uppercase hex digits, so {&H0A, &HFF} gives "0AFF".
                Me.m_CardID = byte2hex(bCardIDbyte)

                Me.m_CardType = DirectCast(parmsHash.Item(LOADABLE_PRMLIST_DETECTCARDTYPE), String)
                ' Replaces the plugin's status text, so a confirmed OK always reports Success.
                Me.m_ReadResult = ReadResultEnum.Success.ToString
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        Finally
            ' The form is disposed on every exit path, including the Return statements inside Try.
            If dlg IsNot Nothing Then dlg.Dispose()
            asm = Nothing
        End Try

        Return True
    End Function

    ''' <summary>
    ''' The getter maps the stored plugin card type to caller-facing names through
    ''' convertCardTypeAU201, while the setter stores the value unmapped. For example, setting
    ''' "Mifare" and then reading gives "TypeA".
    ''' </summary>
    Public Property CardType() As String
        Get
            ' #20063 上位アプリへ返すときだけ AU-201 I/F に合わせたカード種別に変換してやる
            Return convertCardTypeAU201(Me.m_CardType)
        End Get
        Set(ByVal Value As String)
            Me.m_CardType = Value
        End Set
    End Property

    Public Property WithTypeA() As Boolean
        Get
            Return Me.m_WithTypeA
        End Get
        Set(ByVal Value As Boolean)
            Me.m_WithTypeA = Value
        End Set
    End Property

    Public Property WithNFC() As Boolean
        Get
            Return Me.m_WithNFC
        End Get
        Set(ByVal Value As Boolean)
            Me.m_WithNFC = Value
        End Set
    End Property

    Public Property PrivateSetting() As String
        Get
            Return Me.m_PrivateSetting
        End Get
        Set(ByVal Value As String)
            Me.m_PrivateSetting = Value
        End Set
    End Property

    Private Function byte2hex(byteData As Byte()) As String
        ' Nothing or an empty array yields an empty card ID.
        If byteData Is Nothing OrElse byteData.Length = 0 Then
            Return ""
        End If

        Dim data As String = ""
        For i As Integer = 0 To byteData.Length - 1
            data &= byteData(i).ToString("X2")
        Next

        Return data
    End Function

    ''' <summary>
    ''' Checks only that the DLL file exists; it does not load the file.
    ''' </summary>
    Public Function IsInstalled() As Boolean
        '        'カード読み込み機能がインストールされているか確認する
        Dim appPath As String = Me.getAppPath
        Dim fi As New System.IO.FileInfo(appPath)
        Return fi.Exists
    End Function
#End Region

#Region "ParameterSetting"
    Private Function getAppPath() As String
        Dim sAppPath As String
        sAppPath = m_BasePath & EXEFILENAME
        Return sAppPath
    End Function
    Private m_CardType As String
    ''' <summary>
    ''' Shared across instances and created on first use by getResource.
    ''' </summary>
    Private Shared rm As System.Resources.ResourceManager
    Private m_WithTypeA As Boolean
    Private m_PrivateSetting As String
    Private m_WithNFC As Boolean = False

    ''' <summary>
    ''' Returns the localized text for resourceID, or resourceID itself when the lookup gives
    ''' Nothing or throws.
    ''' </summary>
    Private Function getResource(ByVal resourceID As String) As String
        Try
            '            'ResourceManagerの作成
            If rm Is Nothing Then
                rm = New System.Resources.ResourceManager("DRADEVIO.bt.Library.UserAuth.AuthInfoRegist", Me.GetType().Assembly)
            End If

            If rm.GetString(resourceID) = Nothing Then
                Return resourceID
            Else
                '                'リソースの取得 
                Return rm.GetString(resourceID)
            End If
        Catch ex As Exception
            Return resourceID
        Finally

        End Try
    End Function


    ''' <summary>
    ''' Uses Add, so it expects a fresh Hashtable, since a repeated key would throw
    ''' ArgumentException; ShowDialog always passes a new one.
    ''' </summary>
    Private Sub setCardParameter(ByVal parameterHash As Hashtable)
        ' MaxLength 16 and TimeOut 5 are fixed values, and padding is off with 255 given as the
        ' pad byte.
        parameterHash.Add(LOADABLE_PRMLIST_MAXLENGTH, 16)
        parameterHash.Add(LOADABLE_PRMLIST_PADDING, False)
        ' Reads through the CardType getter, so the converted name is sent; for example, a stored
        ' "TypeC" is sent as "Felica".
        parameterHash.Add(LOADABLE_PRMLIST_CARFTYPE, Me.CardType)
        parameterHash.Add(LOADABLE_PRMLIST_TIMEOUT, 5)
        parameterHash.Add(LOADABLE_PRMLIST_PADDINGDATA, Convert.ToByte(255))
        parameterHash.Add(LOADABLE_PRMLIST_WITHTYPEA, Me.WithTypeA)
        parameterHash.Add(LOADABLE_PRMLIST_PRIVATESETING, Me.PrivateSetting)
        parameterHash.Add(LOADABLE_PRMLIST_WITHNFC, Me.WithNFC)
    End Sub
#End Region

    ''' <summary>
    ''' Names other than Mifare and TypeC, including Nothing, are returned unchanged.
    ''' </summary>
    Private Function convertCardTypeAU201(ByVal sCardtype As String) As String
        ' #20063 AU-201(CL-301) の I/F では、
        '        Mifare: TypeA
        '        TypeC : Felica
        ' のように取得するので、上位アプリⅠ/F のカード種別へ変換
        Select Case sCardtype
            Case "Mifare"
                Return "TypeA"

            Case "TypeC"
                Return "Felica"

            Case Else
                Return sCardtype
        End Select

    End Function
End Class
