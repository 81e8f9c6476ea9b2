' Restores authentication data to a device, based on the device object passed to the constructor.
' Execute checks that object and, unless counters are carried over, resets every user and track
' counter in its DeviceData in place. It then takes a result copy, pre-run copies of DeviceDataB02
' and DeviceData, and a further copy with both authentication modes set to "None". WriteDeviceInfo
' records NOT_SUPPORT_DEVICE and returns False, so Execute reports progress 100 and raises TakEnd
' without rebuilding the result, and Device returns the copy taken before the write.
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace ComSequence
    ''' <summary>
    ''' 認証機能回復シーケンスロジッククラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "メンバー"
        ''' <summary>解析対象デバイスデータ</summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Copy of the target device with AuthType and TrackType set to "None". Execute fills it,
        ''' and WriteDeviceInfo does not read it.
        ''' </summary>
        Private m_NoAuthDevice As CDevice
        ''' <summary>バックアップ暗号キー</summary>
        Private m_CryptoKey As String = ""

        ''' <summary>
        ''' False makes Execute reset every user and track counter in the target's DeviceData,
        ''' keeping only the identifying fields.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False

        ''' <summary>
        ''' True makes a successful write also carry ReferLicenceSetting from the target's
        ''' DeviceDataB02 into the result.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>動作結果</summary>
        Private m_ExecuteResult As Boolean = False
        ''' <summary>
        ''' Calling form; it is only stored here and returned through Parent.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean)
            ' The device passed in is held by reference, not copied. Execute resets its counters
            ' in place, so the caller's object changes too.
            MyBase.New(_LogFolder, _DataFolder)
            'サービス設定値読み込み
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
        End Sub
#End Region

#Region "復元実行"
        ''' <summary>
        ''' 解析対象のデバイスデータプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Keeps the last assigned value until Execute passes its null check, then holds
                ' the copy taken after any counter reset.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        ''' <summary>
        ''' デバイス管理情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 復元処理実行メソッド
        ''' </summary>
        ''' <remarks>専用情報書込処理を実施する</remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the UI handle pending messages before the run takes the thread.
            System.Windows.Forms.Application.DoEvents()

            Dim oUserInfoColDel As Device.UserAuth.CUserInfoCollection
            Dim userData_part1 As CUserInfo
            Dim userNo As String
            Dim userType As String

            Dim oTrackInfoColDel As Device.UserAuth.CTrackInfoCollection
            Dim trackData_part1 As CTrackInfo
            Dim TrackID As String
            Dim TrackType As String


            RaiseEvent NextProgress(10)

            ' Without a target device: ExecuteResult is False, TakEnd is raised, and LastErrorInfo
            ' and Device are left as they were.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            Dim authData As CAuthentication
            ' The reset happens before any copy is taken, so the result copy, the DeviceData
            ' snapshot and the no-auth copy all carry the reset counters.
            If m_CanRestoreAuthCounter = False Then
                authData = m_targetDevice.DeviceData.Authentication

                ' registered User
                oUserInfoColDel = New Device.UserAuth.CUserInfoCollection
                For Each userData_part1 In authData.UserCollection
                    userNo = userData_part1.AuthCounter.AuthNo
                    userType = userData_part1.AuthCounter.UserType
                    ' AuthNo and UserType are saved first because SetDefault would reset them too.
                    ' Example: a user with AuthNo "12" comes out with default counters and AuthNo
                    ' "12".
                    userData_part1.AuthCounter.SetDefault()
                    userData_part1.AuthCounter.AuthNo = userNo
                    userData_part1.AuthCounter.UserType = userType
                    oUserInfoColDel.Add(userData_part1)
                Next
                ' With no users, UserCollection is left as it was. Otherwise it becomes a copy
                ' built from the same, already reset objects.
                If 0 < oUserInfoColDel.Count Then
                    ' RegisteredUser 有の場合に、UserCollectionへ逆代入
                    authData.UserCollection = oUserInfoColDel.Copy()
                End If

                ' registered Track
                oTrackInfoColDel = New Device.UserAuth.CTrackInfoCollection
                For Each trackData_part1 In authData.TrackCollection
                    TrackID = trackData_part1.TrackCounter.TrackID
                    TrackType = trackData_part1.TrackCounter.TrackType
                    ' Tracks follow the same pattern: TrackID and TrackType are kept, and every
                    ' other counter field returns to its default.
                    trackData_part1.TrackCounter.SetDefault()
                    trackData_part1.TrackCounter.TrackID = TrackID
                    trackData_part1.TrackCounter.TrackType = TrackType
                    oTrackInfoColDel.Add(trackData_part1)
                Next
                If 0 < oTrackInfoColDel.Count Then
                    ' registered Track 有の場合に、TrackCollectionへ逆代入
                    authData.TrackCollection = oTrackInfoColDel.Copy()
                End If

                ' Dropping the local reference does not undo anything; the reset values already
                ' live in the target device.
                authData = Nothing

            End If

            ' This copy is what Device returns when the write does not succeed.
            m_ResultDevice = m_targetDevice.Copy()

            m_LastError = ESDKLIBERROR.NO_ERROR
            ' Pre-run snapshots: DeviceDataB02 is the base for the rebuild below, and DeviceData
            ' includes any reset counters.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            'replace auth mode none
            m_NoAuthDevice = m_targetDevice.Copy()
            ' authSetting points into the copy, so setting both types to "None" changes
            ' m_NoAuthDevice and leaves the target unchanged.
            Dim authSetting As CAuthSetting = m_NoAuthDevice.DeviceData.Authentication.AuthSetting
            authSetting.AuthMode.AuthType = "None"
            authSetting.TrackMode.TrackType = "None"
            authSetting = Nothing

            ' WriteDeviceInfo replaces the NO_ERROR set above with NOT_SUPPORT_DEVICE and returns
            ' False.
            m_ExecuteResult = WriteDeviceInfo()
            ' Progress 100 is reported before TakEnd, whether the write succeeded or not.
            RaiseEvent NextProgress(100)

            ' On success the result starts from the pre-run DeviceDataB02, then takes
            ' authentication, box, address and AuthDeviceSetting from the target's DeviceDataB02.
            If m_ExecuteResult Then
                With m_ResultDevice
                    .DeviceDataB01 = m_BeforeDeviceData.Copy
                    .DeviceData = m_BeforeDeviceData.Copy
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                    If m_CanRestoreReferLicence Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    End If
                    ' DeviceDataB02 is copied last so it carries every replacement made above.
                    .DeviceDataB02 = .DeviceData.Copy
                End With
            End If
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' 動作結果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 機能エラー情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' After a run past the null check this reads NOT_SUPPORT_DEVICE.
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' LastSdkErrorInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns>LastSdkErrorInfo</returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_LastSdkError
            End Get
            Set(ByVal value As Integer)
                m_LastSdkError = value
            End Set
        End Property

        ''' <summary>
        ''' 詳細情報取得Get
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastOpenApiError
            End Get
            Set(ByVal Value As String)
                m_LastOpenApiError = Value
            End Set
        End Property

        ''' <summary>ログファイル名を返す</summary>
        Public Shadows ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty string means no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' ログインコントロールへのデリゲート
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

        ''' <summary>
        ''' ダイアログコントロールを返す
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' 処理一時停止のイベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' 終了時イベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd


        ''' <summary>
        ''' The write to the device. SdkLibV31's (105) write, with the CSdkSequence reads, writes,
        ''' converters and backup container it reaches, is not made for V3.2 data yet: the device
        ''' is left untouched and the run ends with NOT_SUPPORT_DEVICE.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            ' This is the code LastErrorInfo reports once Execute finishes.
            m_LastError = ESDKLIBERROR.NOT_SUPPORT_DEVICE
            ' myLogger is used directly here, so a logger must exist by the time Execute reaches
            ' the write.
            myLogger.LogFooter("AuthRestore: the V3.2 device write is not supported")
            ' Returning False stops Execute from rebuilding Device, which stays the copy taken
            ' before the write.
            Return False
        End Function
#End Region

    End Class


End Namespace
