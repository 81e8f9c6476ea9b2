' Applies a change of authentication mode to device records held in memory. Execute checks the
' target and takes copies of it. It then calls WriteDeviceInfo, which moves the edited
' authentication settings from DeviceData into the B02 set on the target. On success it builds a
' result device from the pre-write B02 snapshot plus the new authentication. Progress, completion
' and pause notices go out as events, and callers read Device, ExecuteResult and the error
' properties once TakEnd is raised.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace SdkLibV422.ComSequence
Public Class CChangeAuthModeWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable

    '
    ' 変数定義
    '
    Private m_ResultDevice As v4.DataObjectV422.CDevice
    Private m_CryptoKey As String
    ''' <summary>
    ''' False when there is no target device or when WriteDeviceInfo fails; exposed through
    ''' ExecuteResult.
    ''' </summary>
    Private m_ExecuteResult As Boolean

    ''' <summary>
    ''' Form that progressSuspend disables and progressResume re-enables; it must be set through
    ''' Parent before either is called, or the Enabled access throws a NullReferenceException.
    ''' </summary>
    Private m_Parent As System.Windows.Forms.Form

    Private Sub convertTrackData(ByVal device As v4.DataObjectV422.CDevice)
        'Track ID/PW<->Track名<->Track情報を変換する。
        'B02->B01下準備

        Dim trackMode As Boolean = False
        ' B02 holds the settings before the change and DeviceData holds the edited settings, so
        ' these two values are the track mode before and after.
        Dim Data_beforetrackMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        Dim Data_aftertrackMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

        ' Conversion runs only when both the old and the new simple track mode are Account; any
        ' other pair leaves the tracks untouched.
        If Data_beforetrackMode = CAuthSetting.ETrackModeSimple.Account AndAlso Data_aftertrackMode = CAuthSetting.ETrackModeSimple.Account Then
            trackMode = True
        ElseIf Data_beforetrackMode = CAuthSetting.ETrackModeSimple.Account AndAlso Data_aftertrackMode = CAuthSetting.ETrackModeSimple.Account Then
            trackMode = True
        Else
            trackMode = False
        End If

        If trackMode Then
            Dim trackInfoCollectionIn As CTrackInfoCollection
            trackInfoCollectionIn = device.DeviceData.Authentication.TrackCollection

            For index As Integer = 0 To trackInfoCollectionIn.Count - 1
                'Name->Pass Info->Pass
                If Data_aftertrackMode = CAuthSetting.ETrackModeSimple.Account Then
                    ' With the new mode Account, each track's password is copied into its name and
                    ' its info is cleared, so the track collection in DeviceData is edited in
                    ' place before it is copied into B02.
                    trackInfoCollectionIn(index).TrackSetting.TrackName = trackInfoCollectionIn(index).TrackSetting.TrackPassword
                    trackInfoCollectionIn(index).TrackSetting.TrackInfo = ""
                    'Pass->Name Pass->Info
                Else
                    trackInfoCollectionIn(index).TrackSetting.TrackPassword = trackInfoCollectionIn(index).TrackSetting.TrackName
                    trackInfoCollectionIn(index).TrackSetting.TrackInfo = trackInfoCollectionIn(index).TrackSetting.TrackName
                End If
            Next

        End If

    End Sub

    '
    ' ComExecutableインタフェース
    '
    Public Sub New(ByVal _TargetDevice As v4.DataObjectV422.CDevice _
                    , ByVal _LogFolder As String _
                   , ByVal _DataFolder As String _
                   , ByVal _CryptoKey As String)
        ' The base class receives the log and data folders; the target device is kept by
        ' reference, so WriteDeviceInfo edits the caller's object.
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice
    End Sub

    Public Event OnProgress(ByVal percentage As Integer)
    Public Sub Execute() Implements IComExecutable.Execute
        Application.DoEvents()
        ' Progress is reported at 10 on entry, and WriteDeviceInfo later reports 100.
        RaiseEvent NextProgress(10)
        '' 入力チェック
        If m_targetDevice Is Nothing Then
            ' A missing target still raises TakEnd, so listeners waiting for completion are
            ' released, with ExecuteResult False.
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If

        '' 代入
        m_ResultDevice = m_targetDevice.Copy()
        ' Both copies are taken before WriteDeviceInfo runs because it overwrites the target's B02
        ' authentication; m_BeforeDeviceData keeps the pre-write B02 set.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()

        '' 書き込み
        m_ExecuteResult = WriteDeviceInfo()

        If Me.m_ExecuteResult Then
            'B02->B01
            Me.m_ResultDevice.DeviceDataB01 = Me.m_BeforeDeviceData.Copy()
            ' DeviceData is replaced with the whole old B02 set first, so the next line's
            ' authentication swap must follow it or it would be overwritten.
            Me.m_ResultDevice.DeviceData = Me.m_BeforeDeviceData.Copy()
            ' Takes the authentication that WriteDeviceInfo has just written into the target's
            ' B02, so the result carries the new mode while B01 keeps the old authentication.
            Me.m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
            'B01->新B02
            Me.m_ResultDevice.DeviceDataB02 = Me.m_ResultDevice.DeviceData.Copy()

        End If

        '' 処理終了イベント発行
        RaiseEvent TakEnd()

    End Sub
    Public Function WriteDeviceInfo() As Boolean
        Dim strOutString As String = ""
        ' Error state is reset on each call, so a failure left from an earlier run is not reported
        ' again.
        Me.LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
        RaiseEvent NextProgress(100)
        Try
            '' 書き込み実行

            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso _
               isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                'トラックのデータ形式を揃えるための分岐。
                convertTrackData(m_targetDevice)
            End If
            ' A copy is assigned, so later edits to DeviceData do not reach the B02
            ' authentication.
            m_targetDevice.DeviceDataB02.Authentication = _
                m_targetDevice.DeviceData.Authentication.Copy()

            ' With mode None both collections are kept; with UserAuth or MiddleServer the user
            ' collection in B02 is emptied.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.None
                Case CAuthSetting.EAuthModeSimple.UserAuth, CAuthSetting.EAuthModeSimple.MiddleServer
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case CAuthSetting.EAuthModeSimple.MiddleServer
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select
            ' If any step above throws, the Catch swallows it and the function falls through to
            ' return the default False, which Execute stores as the result.
            Return True
        Catch ex As Exception

        Finally
            Try

            Catch exLog As Exception

            End Try

        End Try
    End Function
    Public Property Device() As v4.DataObjectV422.CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal Value As v4.DataObjectV422.CDevice)
            m_ResultDevice = Value
        End Set
    End Property
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set

    End Property
    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property

    Public Event PauseProgress(ByVal status As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd
    Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo _
                                    Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = Value
        End Set
    End Property

    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get

            ' CInt on the fault code string throws an InvalidCastException if the code is not
            ' numeric text.
            LastSdkErrorInfo = CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property

    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return Me.m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property
    Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

    ''' <summary>
    ''' Returns True as soon as one of the address book, policy or user property functions is set
    ''' for a default load, checking in that order.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESSBOOK) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.POLICY) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.USERPROPERTY) Then
            Return True
        End If
        Return False
    End Function

    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo _
                                      , ByVal _Function As CEnumDefine.EFunction) As Boolean
        Dim myLoadConfig As DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        'デフォルト吸い出し中？
        If myLoadConfig.DoLoad = True Then
            If myLoadConfig.LoadOption = CEnumDefine.ELoadOption.DEFAULT Then
                'デフォルトの吸い出しである場合
                Return True
            End If
        End If
        Return False
    End Function

    Private Sub progressSuspend()

        ' Pausing raises PauseProgress(False) before disabling the form, and progressResume does
        ' the reverse order with True, so each pause is paired with a resume.
        RaiseEvent PauseProgress(False)

        m_Parent.Enabled = False

    End Sub

    Private Sub progressResume()

        m_Parent.Enabled = True

        RaiseEvent PauseProgress(True)

    End Sub

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If myLogger Is Nothing Then
                ' An empty string is returned when no logger exists rather than failing.
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get
    End Property

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
End Class
End Namespace
