' Runs the AU205H plugin's wait-card window for several card types. It finds the plugin DLL
' through a registry value read once in the constructor and loads it by reflection. ShowDialog
' writes the max length, padding, card type and timeout into a Hashtable carried in the form's
' Tag, then reads the card ID and status code back from it. The requested CardType is translated
' for the plugin by getCardType and also decides the max length through getCardMaxLength. After a
' call, ReadResult and CardID report the outcome, and any exception resets the result to None.
Imports System.IO
Imports Microsoft.Win32
Imports DRADEVIO.bt.Library.UserAuth.Resource

Public Class CMultipleCardPlugin
#Region "Enum"
    ''' <summary>
    ''' ReadResult turns the stored status string back into one of these values by matching member
    ''' names.
    ''' </summary>
    Public Enum ReadResultEnum
        None
        Success
        DuplicateError
        OpenDeviceError
        CardDetectError
        UserCancel
    End Enum
    ''' <summary>
    ''' ShowDialog compares the status code with the literal 901, which equals BadConnectReader.
    ''' </summary>
    Public Enum ErrorCodeEnum
        UnkownError = 9        'その他のエラー
        TimeOut = 900          'タイムアウト
        BadConnectReader = 901 '読み取り装置との通信エラー
        BadConnectCard = 902   'カードとの通信エラー
        Success = 0            '成功
    End Enum

#End Region

#Region "Member Variable"
    Private m_CardID As String = ""
    Private m_CardType As String = ""
    Private m_ReadResult As String = ""
    ''' <summary>
    ''' Read once in the constructor; it is empty when the registry key or value is missing.
    ''' </summary>
    Private m_BasePath As String

#End Region

#Region "Constant"
    'AU205Hのdll
    Private Const EXEFILENAME As String = "\AU205HPlugin.dll"
    Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
    Private Const KEY_NAME As String = "AU205HPath"
    Private Const CARD_ASSEMBLY As String = _
       "DRADEVIO.bt.psda.Library.AU205HPlugin.WaitCardWindow"

    'プラグインの入出力パラメータに対応する定数
    Private Const LOADABLE_PRMLIST_MAXLENGTH As String = "MaxLength"
    Private Const LOADABLE_PRMLIST_PADDING As String = "Padding"
    Private Const LOADABLE_PRMLIST_CARDTYPE As String = "CardType"
    Private Const LOADABLE_PRMLIST_TIMEOUT As String = "TimeOut"
    ''' <summary>
    ''' The uppercase "CARDID" key is the one read back for the card ID after the dialog closes.
    ''' </summary>
    Private Const LOADABLE_PRMLIST_CARDID As String = "CARDID"

    ''' <summary>
    ''' Caller-facing card type, which getCardType sends as "Multiple" with a max length of 1024.
    ''' </summary>
    Private Const CARD_EXTRACARDTYPE_143 As String = "ExtraCardType_143"
    Private Const CARD_MAXLENGTH_ExtraCardType_143 As Integer = 1024
    Private Const CARD_MAXLENGTH_TypeA As Integer = 4
    Private Const CARD_TIMEOUT As Integer = 5
    Public Const LODABLE_PRMLIST_STATUSCODE As String = "StatusCode"

#End Region

#Region "Constructor"
    Sub New()
        m_BasePath = getInstallBasePath()
    End Sub
#End Region

#Region "ReadResult"
    ''' <summary>
    ''' Any unmatched string yields None, including the initial empty value and the None text set
    ''' after an exception.
    ''' </summary>
    Public ReadOnly Property ReadResult() As ReadResultEnum
        Get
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

    ''' <summary>
    ''' Holds the card type requested by the caller; ShowDialog reads it but never overwrites it.
    ''' </summary>
    Public Property CardType() As String
        Get
            If m_CardType Is Nothing Then Return ""
            Return m_CardType
        End Get
        Set(ByVal Value As String)
            m_CardType = Value
        End Set
    End Property
#End Region

#Region "PublicMethod"
    ''' <summary>
    ''' Checks only that the DLL file exists at the path built from the registry value.
    ''' </summary>
    Public Function IsInstalled() As Boolean
        '        'カード読み込み機能がインストールされている 
        Dim appPath As String = Me.getAppPath
        Dim fi As New System.IO.FileInfo(appPath)
        Return fi.Exists
    End Function

    ''' <summary>
    ''' Returns True only on OK. A cancel or failure sets OpenDeviceError or CardDetectError from
    ''' the status code, and an exception sets None.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal parent As Windows.Forms.Form) As Boolean
        '        'カード読み込み機能がインストールされているか確認する
        If Me.IsInstalled = False Then
            Return False
        End If

        Dim asm As System.Reflection.Assembly
        Dim parmsHash As New Hashtable
        Dim dlg As Form = Nothing
        Dim iStatusCode As Int32
        Try
            ' Load Assembly
            asm = System.Reflection.Assembly.LoadFrom(getAppPath)
            Dim dialogType As System.Type = asm.GetType(CARD_ASSEMBLY)
            dlg = CType(asm.CreateInstance(dialogType.FullName), Form)

            setCardParameter(parmsHash)
            ' Start AU201
            dlg.Tag = parmsHash
            Dim result As DialogResult = dlg.ShowDialog(parent) ' カード読み込みダイアログの表示 

            parmsHash = CType(dlg.Tag, Hashtable)

            If result = DialogResult.OK Then
                m_CardID = Convert.ToString(parmsHash(LOADABLE_PRMLIST_CARDID))
                m_ReadResult = ReadResultEnum.Success.ToString
            Else
                'OpenDeviceのエラーメッセージ
                iStatusCode = Convert.ToInt32(parmsHash(LODABLE_PRMLIST_STATUSCODE))
                If iStatusCode = 901 Then
                    m_ReadResult = ReadResultEnum.OpenDeviceError.ToString
                    MessageBox.Show(CResourceUtility.getResource("OPEN_DEVICE_ERROR"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    m_ReadResult = ReadResultEnum.CardDetectError.ToString
                End If
                Return False
            End If

        Catch ex As Exception
            ' Clears any earlier outcome, so ReadResult reports None after a failed load or
            ' dialog.
            m_ReadResult = ReadResultEnum.None.ToString
            Return False
        Finally
            asm = Nothing
            If dlg IsNot Nothing Then dlg.Dispose()
        End Try

        Return True
    End Function

#End Region

#Region "ParameterSetting"
    Private Function getInstallBasePath() As String
        Dim reg As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
        If reg Is Nothing Then
            Return ""
        End If

        Dim sBasePath As String = Convert.ToString(reg.GetValue(KEY_NAME))
        reg.Close()

        Return sBasePath
    End Function

    Private Sub setCardParameter(ByVal parameterHash As Hashtable)
        ' Item assignment overwrites existing keys, so a Hashtable that already holds them does
        ' not throw.
        parameterHash.Item(LOADABLE_PRMLIST_MAXLENGTH) = getCardMaxLength()
        parameterHash.Item(LOADABLE_PRMLIST_PADDING) = False
        parameterHash.Item(LOADABLE_PRMLIST_CARDTYPE) = getCardType()
        parameterHash.Item(LOADABLE_PRMLIST_TIMEOUT) = CARD_TIMEOUT
    End Sub

    ''' <summary>
    ''' The constant's leading backslash is the path separator, so an empty base path leaves just
    ''' "\AU205HPlugin.dll".
    ''' </summary>
    Private Function getAppPath() As String
        Dim sAppPath As String
        sAppPath = m_BasePath
        sAppPath &= EXEFILENAME
        Return sAppPath
    End Function

    ''' <summary>
    ''' ExtraCardType_143 becomes "Multiple" and "Mifare" becomes "TypeA"; anything else, including
    ''' an empty string, is passed through unchanged.
    ''' </summary>
    Private Function getCardType() As String
        Select Case m_CardType
            Case CARD_EXTRACARDTYPE_143
                Return "Multiple"
            Case "Mifare"
                Return "TypeA"
            Case Else
                Return m_CardType
        End Select
    End Function

    ''' <summary>
    ''' ExtraCardType_143 gives 1024 and "Mifare" gives 4. Any other type falls out of the Select
    ''' and returns the Integer default of 0.
    ''' </summary>
    Private Function getCardMaxLength() As Integer
        Select Case m_CardType
            Case CARD_EXTRACARDTYPE_143
                Return CARD_MAXLENGTH_ExtraCardType_143
            Case "Mifare"
                Return CARD_MAXLENGTH_TypeA
        End Select
    End Function

#End Region
End Class
