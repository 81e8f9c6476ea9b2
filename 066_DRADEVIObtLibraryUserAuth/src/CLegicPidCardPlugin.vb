' Runs the Legic PID card-reading form from a plugin DLL loaded by reflection. The COM port, PID
' length, ID stamp and Type A mode travel to the form in a Hashtable set as its Tag. The
' installation check, the DLL path and the shared result fields come from the CPidCardSuper base,
' which this class configures through its three overrides. On OK the card ID is stored, and CardID
' pads it in PID mode. On failure the status code decides between an open-device error, which is
' shown to the user, and a card-detect error.
Imports Microsoft.Win32
Imports DRADEVIO.bt.Library.UserAuth.Resource

Public Class CLegicPidCardPlugin
    Inherits CPidCardSuper

#Region "Constant"
    Private Const EXEFILENAME As String = "\LegicPid.dll"
    Private Const PATH_REG_KEY As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
    Private Const KEY_NAME As String = "AU201LegicPidPath"
    Private Const CARD_ASSEMBLY As String = _
       "DRADEVIO.bt.psda.Library.LegicPid.CardReadingForm"

    Private Const LODABLE_PRMLIST_ComPort As String = "ComPort"
    Private Const LODABLE_PRMLIST_PidLength As String = "PidLength"
    Private Const LODABLE_PRMLIST_IdStamp As String = "IdStamp"
    Private Const LODABLE_PRMLIST_TypeAMode As String = "TypeAMode"
    ''' <summary>
    ''' Only "UID" selects UID mode; every other TypeAMode value, including Nothing, is treated as
    ''' PID.
    ''' </summary>
    Public Const TYPEAMODE_PID As String = "PID"
    Public Const TYPEAMODE_UID As String = "UID"
#End Region

#Region "Member Variable"
    Private myComPort As String
    Private myPidLength As String
    Private myIdStamp As String
    Private myTypeAMode As String
#End Region


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns True only on OK. After a cancel or failure, ReadResult is set from the status code,
    ''' while an exception returns False without changing it.
    ''' </summary>
    Public Overloads Overrides Function ShowDialog(ByVal parent As Windows.Forms.Form) As Boolean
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
            Dim dialogType As System.Type = asm.GetType(CARD_ASSEMBLY)
            dlg = CType(asm.CreateInstance(dialogType.FullName), Form)

            setCardParameter(parmsHash)
            ' Start AU201
            dlg.Tag = parmsHash
            Dim result As DialogResult = dlg.ShowDialog(parent) ' カード読み込みダイアログの表示 

            parmsHash = CType(dlg.Tag, Hashtable)

            If result = DialogResult.OK Then
                ' Convert.ToString turns a missing entry into an empty string.
                m_CardID = Convert.ToString(parmsHash(LODABLE_PRMLIST_CARDID))
                m_ReadResult = ReadResultEnum.Success.ToString
            Else
                '                'OpenDeviceのエラーメッセージ
                iStatusCode = Convert.ToInt32(parmsHash(LODABLE_PRMLIST_STATUSCODE))
                ' Only 901 counts as a reader connection failure and shows the localized
                ' OPEN_DEVICE_ERROR message; timeouts and all other codes become CardDetectError.
                If iStatusCode = CLegicPidCardPlugin.ErrorCodeEnum.BadConnectReader Then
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
            If dlg IsNot Nothing Then
                dlg.Dispose()
            End If
            asm = Nothing
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Shadows the base CardID. UID mode returns the ID as read, while PID mode right-pads it with
    ''' "F" to 32 characters, so "1234ABCD" gains 24 "F"s. An ID that already has 32 or more
    ''' characters is returned unchanged.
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

    Public Property ComPort() As String
        Get
            Return myComPort
        End Get
        Set(ByVal Value As String)
            myComPort = Value
        End Set
    End Property

    Public Property PidLength() As String
        Get
            Return myPidLength
        End Get
        Set(ByVal Value As String)
            myPidLength = Value
        End Set
    End Property

    Public Property IdStamp() As String
        Get
            Return myIdStamp
        End Get
        Set(ByVal Value As String)
            myIdStamp = Value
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
    ''' Uses Add, so it expects a new Hashtable, since a duplicate key would throw.
    ''' </summary>
    Private Sub setCardParameter(ByVal parameterHash As Hashtable)
        parameterHash.Add(LODABLE_PRMLIST_PADDING, False)
        parameterHash.Add(LODABLE_PRMLIST_PADDINGDATA, Convert.ToByte(255))
        ' Fixed values: TimeOut 10 and MaxLength 256, with padding off and 255 as the pad byte.
        parameterHash.Add(LODABLE_PRMLIST_TIMEOUT, 10)
        parameterHash.Add(LODABLE_PRMLIST_MAXLENGTH, 256)
        parameterHash.Add(LODABLE_PRMLIST_ComPort, myComPort)
        parameterHash.Add(LODABLE_PRMLIST_PidLength, myPidLength)
        parameterHash.Add(LODABLE_PRMLIST_IdStamp, myIdStamp)
        If myTypeAMode = TYPEAMODE_UID Then
            parameterHash.Add(LODABLE_PRMLIST_TypeAMode, TYPEAMODE_UID)
        Else
            parameterHash.Add(LODABLE_PRMLIST_TypeAMode, TYPEAMODE_PID)
        End If
    End Sub

#Region "Enum"
    ''' <summary>
    ''' Status codes the plugin returns in StatusCode; ShowDialog singles out only BadConnectReader.
    ''' </summary>
    Public Enum ErrorCodeEnum
        Success = 0            '成功
        UnkownError = 9        'その他のエラー
        TimeOut = 900          'タイムアウト
        BadConnectReader = 901 '読み取り装置との通信エラー
        BadConnectCard = 902   'カードとの通信エラー
    End Enum

#End Region
End Class
