' Applies an authentication change to a device's in-memory data as one SDK sequence step, started
' by Execute. Execute first snapshots the device's DeviceDataB02. It then calls WriteDeviceInfo,
' which converts track records when the track mode switches, copies the edited authentication from
' DeviceData into DeviceDataB02, and clears the user or track collection depending on the new
' mode. Execute then builds a result device that holds the snapshot with the new authentication
' merged in. Callers read the outcome through Device, ExecuteResult and the error properties once
' TakEnd is raised, and NextProgress reports 10 and then 100 along the way.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataConvertV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence

Namespace ComSequence

''' <summary>[概 要] このクラスは最も基本的なSDK操作単位です。
'''  情報変更 操作を実行するシーケンスクラス。
'''  </summary>
Public Class CChangeAuthModeWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable


#Region "メンバー変数定義"


    Public Event OnProgress(ByVal percentage As Integer)

    '対象デバイス
    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String
    '実行結果
    Private m_ExecuteResult As Boolean

    ''' <summary>
    ''' Form that progressSuspend disables and progressResume re-enables while progress is paused.
    ''' </summary>
    Private m_Parent As Windows.Forms.Form

#End Region

    ''' <summary>
    ''' Rewrites each track record of the device's DeviceData in place when the simple track mode
    ''' differs between DeviceDataB02 (orgMode) and DeviceData (newMode). It must run before
    ''' WriteDeviceInfo copies DeviceData's authentication into DeviceDataB02, so that the copy
    ''' carries the converted records.
    ''' </summary>
    Private Sub convertTrackData(ByVal device As CDevice)
        '2010/09/15 Renews for CL005 トラック管理方法Changedの場合はデータに補正をかける Start
        Dim isChanged As Boolean = False

        Dim orgMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        Dim newMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
        If orgMode = CAuthSetting.ETrackModeSimple.Password AndAlso newMode = CAuthSetting.ETrackModeSimple.Account Then
            isChanged = True
        ElseIf orgMode = CAuthSetting.ETrackModeSimple.Account AndAlso newMode = CAuthSetting.ETrackModeSimple.Password Then
            isChanged = True
        End If
        ' Only a switch between Password and Account converts records. Any other
        ' pair of modes, or an unchanged mode, leaves the tracks as they are.
        If Not isChanged Then
            Exit Sub
        End If

        Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        For i As Integer = 0 To trackList.Count - 1
            ' Example for a track named "A" with password "P": switching to Password mode gives
            ' name "P" and empty info, while switching to Account mode gives password "A" and info
            ' "A". An empty collection skips the loop.
            If newMode = CAuthSetting.ETrackModeSimple.Password Then
                '２． 「Optional」ダイアログで「EmployeeName・Password　から　NameのみにChange」を許可した場合の追加処理 Add
                trackList.Item(i).TrackSetting.TrackName = trackList.Item(i).TrackSetting.TrackPassword  '"PW" 
                trackList.Item(i).TrackSetting.TrackInfo = ""
                '２． 「Optional」ダイアログで「EmployeeName・Password　から　NameのみにChange」を許可した場合の追加処理 End
            Else
                '２． 「Optional」ダイアログで「NameのみからEmployeeName・PasswordにChange」を許可した場合の追加処理 Add
                trackList.Item(i).TrackSetting.TrackPassword = trackList.Item(i).TrackSetting.TrackName '"PW" 
                trackList.Item(i).TrackSetting.TrackInfo = trackList.Item(i).TrackSetting.TrackName
                '２． 「Optional」ダイアログで「NameのみからEmployeeName・PasswordにChange」を許可した場合の追加処理 End
            End If
        Next
        '2010/09/15 Renews for CL005 トラック管理方法Changedの場合はデータに補正をかける End

    End Sub

#Region "コンストラクタ"
    ''' <summary>
    ''' The target is kept for Execute, which later changes its DeviceDataB02 authentication and
    ''' builds Device from copies of it; the log and data folders go to the base constructor.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice
    End Sub

#End Region

#Region "パブリックメソッド"

    ''' <summary>[機 能] SDKの操作単位を実行します
    ''' </summary>
    ''' <remarks>クラス内の処理を実行します</remarks>
    Public Sub Execute() Implements IComExecutable.Execute

        Windows.Forms.Application.DoEvents()
        RaiseEvent NextProgress(10)

        ' 2010.09.08 一括対応 ここから
        If m_targetDevice Is Nothing Then
            ' With no target, ExecuteResult is False, TakEnd is still raised so listeners finish,
            ' and Device keeps whatever it held before.
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If
        m_ResultDevice = m_targetDevice.Copy()
        m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
        ' The snapshot must be taken before WriteDeviceInfo overwrites
        ' DeviceDataB02.Authentication, so it still holds the data from before the change.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
        m_ExecuteResult = WriteDeviceInfo()
        If m_ExecuteResult Then
            ' On success the result device gets the snapshot in DeviceDataB01 and DeviceData, then
            ' only DeviceData's authentication is replaced by the target's updated one, and
            ' DeviceDataB02 becomes a copy of that merged DeviceData. On failure Device stays the
            ' plain copy taken before the write.
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
        End If
        ' 2010.09.08 一括対応 ここまで

        RaiseEvent TakEnd()


    End Sub

    Public Function WriteDeviceInfo() As Boolean
        Dim currentProcKey As String = ""

        ' Error state is reset here as well as in Execute, so a direct call also starts with no
        ' error.
        LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
        LastSdkError = 1

        RaiseEvent NextProgress(100.0#)

        ' Any exception is caught and ignored, and execution then reaches End Function without a
        ' Return, so the result is False, Boolean's default. The Finally block does nothing.
        Try
            'Changedの種類によっては差分情報の補正が必要
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso _
               isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                ' Conversion is attempted only when track management is on in both the old and new
                ' settings; convertTrackData then decides whether the mode pair needs changes.
                convertTrackData(m_targetDevice)
            End If

            ' 内部のデータにCopy
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()


            'Changed種別ごとに必要な情報があるなら追加
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                ' The mode is read from DeviceDataB02 after the copy, so it is the new setting.
                ' None leaves both collections, UserAuth and MiddleServer empty the user
                ' collection, TrackAccount empties the track collection, and any other value
                ' changes nothing.
                Case CAuthSetting.EAuthModeSimple.None
                Case CAuthSetting.EAuthModeSimple.UserAuth, CAuthSetting.EAuthModeSimple.MiddleServer
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case CAuthSetting.EAuthModeSimple.TrackAccount
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select


            Return True

        Catch ex As Exception
        Finally
            Try

            Catch ex As Exception

            End Try

        End Try

    End Function

    ''' <summary>
    ''' Holds Nothing until Execute runs with a target, unless a caller sets it.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        '変更する対象のデバイス
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property

    '実行結果
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>概要  : エラー詳細情報を返します。</summary>
    Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    '親フォーム
    '①PluginIF I/F変更(WF)- プログレスバー表示処理追加
    Public Property Parent() As Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property

    ''' <remarks>プログレス制御イベント</remarks>
    '②プログレスバーが活動中に用いるイベント
    Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress

    ''' <summary>概要  : 操作終了通知イベント</summary>
    Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd

    ''' <summary>概要  : ログ出力プラグイン操作管理情報クラスを返します。 </summary>
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal Value As CDeviceManagementInfo)
            m_DeviceManagementInfo = Value
        End Set
    End Property

    ''' <summary>[機 能] SDKの最後のエラー情報を取得します。
    ''' </summary>
    ''' <remarks>クラス内の処理を実行します</remarks>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return m_LastSdkError
        End Get
        Set(ByVal Value As Integer)
            m_LastSdkError = Value
        End Set
    End Property

    ''' <summary>[機 能] OpenApiの最後のエラー詳細情報を取得します。
    ''' </summary>
    ''' <remarks>クラス内の処理を実行します</remarks>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_LastOpenApiError
        End Get
        Set(ByVal Value As String)
            m_LastOpenApiError = Value
        End Set
    End Property

    ''' <summary>概要  : 一括操作の現在の進捗状況を表すイベント</summary>
    Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

#End Region

#Region "プライベートメソッド"

    ''' <summary>
    ''' True if any of the Group, User or Track functions is set to load with the List option; the
    ''' checks stop at the first match.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        'リストアンドロード対象か
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Group) Then Return True
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.User) Then Return True
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Track) Then Return True

        Return False

    End Function
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
        'リストアンドロード対象か
        Dim LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        ' Both DoLoad and the List option are required; loading with any other option returns
        ' False.
        If LoadConfig.DoLoad = True AndAlso LoadConfig.LoadOption = CEnumDefine.ELoadOption.List Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Parent must be set first, since m_Parent is used without a check. This raises
    ''' PauseProgress(False) before disabling the form, and progressResume does the same steps in
    ''' the reverse order.
    ''' </summary>
    Private Sub progressSuspend()
        'プログレスバー活動一時停止
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub

    Private Sub progressResume()
        'プログレスバー活動再開
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

#End Region

#Region "プロパティー"

    ''' <summary>ログファイルの保存先を知る為のプロパティ</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string rather than Nothing when no logger exists.
            If myLogger Is Nothing Then Return ""
            Return myLogger.FileName
        End Get
    End Property

#End Region

End Class

End Namespace
