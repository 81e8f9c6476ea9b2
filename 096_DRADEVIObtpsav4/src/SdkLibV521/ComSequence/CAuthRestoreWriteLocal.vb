' Restores a device's authentication and licence data by working only on in-memory device objects.
' Execute copies the target device, takes a snapshot of its DeviceDataB02, and calls
' WriteDeviceInfo. WriteDeviceInfo rebuilds the target's DeviceDataB02.Authentication from
' DeviceData, may flag user and track counters for clearing, and trims collections by
' authentication mode. Execute then builds the result device from the snapshot plus the rewritten
' authentication, and it is readable through Device once TakEnd fires. The inherited fields
' m_targetDevice, m_BeforeDeviceData and m_LastError carry state between the constructor, Execute
' and WriteDeviceInfo.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace SdkLibV521.ComSequence

    ''' <summary>
    ''' ローカル保存
    ''' </summary>
    ''' <remarks>本CLASS(CAuthRestoreWriteLocal)は
    ''' <br>CSdkSequence</br>
    ''' を継承し、本CLASS呼び出し元で操作される変数({DeviceProperty.DeviceManagementInfo})は
    ''' <br>CSdkSequence</br>
    ''' から継承される。</remarks>
    Public Class CAuthRestoreWriteLocal : Inherits CSdkSequence : Implements IComExecutable

#Region " PROTECTED INSTANCE VARIABLE(m_ResultDevice) "

        ''' <summary>実行結果値(リストア対象装置)</summary>
        Private m_ResultDevice As V521.CDevice

#End Region
#Region " プロパティ "
        Private m_CryptoKey As String = ""

        ''' <summary>
        ''' When the auth-counter flag is False, WriteDeviceInfo flags every user and track with
        ''' ExecuteCounterClear. When the licence flag is True, ReferLicenceSetting is carried from
        ''' DeviceData into DeviceDataB02 and then into the result device.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>
        ''' Stays False until Execute gets past the null-target check, and ExecuteResult reports it.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False

        Private m_Parent As Form

        ''' <summary>改ざんファイルの場合falseに設定</summary>
        Private m_CanRestoreAuthDevice As Boolean = False

        ''' <summary>
        ''' UserBoxデータのクリアの動作のカスタマイズ指定
        ''' </summary>
        ''' <remarks>一覧表示にかかるデバイスの負荷軽減のため新規作成でセット</remarks>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>改ざんファイルの場合falseに設定</summary>
        Private m_CanRestoreUserAuthData As Boolean = False


#End Region

#Region " CONSTRUCTOR(1) "


        ''' <summary>
        ''' リストア前の状態に戻す(設定を戻す)
        ''' </summary>
        ''' <param name="_TargetDevice">復元対象装置</param>
        ''' <param name="_LogFolder">エラー発生時の暗号化除外時に、そのままのデータのエラーログを保存するフォルダ</param>
        ''' <param name="_DataFolder">エラー発生時（全面エラー・部分エラー問わず）に、リストア元ファイルおよびコピーを保存するフォルダ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As V521.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String _
                       , ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean _
                       , ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)

            ' The base constructor receives the log and data folders. The other arguments are only
            ' stored, and nothing is read until Execute runs.
            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
            ' Both Execute and WriteDeviceInfo work on this inherited field; if it is Nothing,
            ' Execute ends with ExecuteResult False.
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData

        End Sub


#End Region

#Region "プロパティ"
        Public Property Device() As V521.CDevice Implements IComExecutable.Device
            Get
                ' Nothing until Execute copies the target. After a run it holds the rebuilt
                ' device, and the setter lets a caller replace it.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As V521.CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイス管理情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

#End Region

#Region " EXECUTE(1) Interface IComExecutable.Execute 復元を実行す"

        ''' <summary>
        ''' 復元を実行する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute

            ' Processes pending Windows messages before the first progress event is raised.
            Application.DoEvents()

            RaiseEvent NextProgress(10)

            ' With no target there is nothing to copy, but TakEnd is still raised so completion
            ' listeners are notified. Device keeps whatever value it had.
            If (m_targetDevice Is Nothing) Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            ' The copy is made before WriteDeviceInfo edits the target, so the result's own
            ' DeviceDataB02 is the pre-write state until it is overwritten below.
            m_ResultDevice = m_targetDevice.Copy

            '' 共通の初期処理
            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            ' The snapshot must be taken before WriteDeviceInfo replaces the target's
            ' DeviceDataB02.Authentication, so the other B02 settings are kept as they were.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy

            ' WriteDeviceInfo returns True on every path, so the block below runs whenever a
            ' target exists.
            m_ExecuteResult = WriteDeviceInfo()

            If m_ExecuteResult = True Then

#Region "復元を実行する"

                With m_ResultDevice

                    ' B01 and DeviceData each get their own copy of the snapshot, so later edits
                    ' to DeviceData don't reach B01.
                    .DeviceDataB01 = m_BeforeDeviceData.Copy

                    .DeviceData = m_BeforeDeviceData.Copy

                    ' Authentication comes from the target after WriteDeviceInfo. It is
                    ' DeviceData's authentication with counters possibly flagged and collections
                    ' trimmed by mode.
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                    '' 機能制限ライセンスの復元
                    If Me.m_CanRestoreReferLicence = True Then
                        ' This is the value WriteDeviceInfo already moved into the target's B02.
                        ' Without the flag, the snapshot's licence setting stays in place.
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting _
                        = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If

                    ''処理完了後に機器データを更新する

                    .DeviceDataB02 = .DeviceData.Copy

                End With

#End Region

            End If

            ' Raised on both the success path and the null-target path, after Device and
            ' ExecuteResult are final.
            RaiseEvent TakEnd()

        End Sub

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult

            Get
                Return m_ExecuteResult
            End Get

        End Property
#End Region

#Region " Interface IComExecutable.LastErrorInfo 最終エラー情報 "
        ''' <summary>
        ''' 最後にエラーでもどったし内容を表現する(ESDKLIBERRORを参照)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set

        End Property

#End Region
#Region " Interface IComExecutable.LastSdkErrorInfo 最後に実行したSDKのエラーIDを取り出す "
        ''' <summary>
        ''' 最後に実行したSDKのエラーIDを取り出す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' faultcode is held as text, so CInt throws InvalidCastException if it is not
                ' numeric. The setter stores the number in its string form.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

#End Region
#Region " Interface IComExecutable.LastOpenAPIErrorDetail 最後に実行したOpenApiのエラー内容 "
        ''' <summary>
        ''' 最後に実行したOpenApiのエラーIDを取り出す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                m_LastErrorApi = Value
            End Set
        End Property

#End Region
#Region " Interface IComExecutable.LogFileName "

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string rather than Nothing when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property
#End Region

        Public Event NextProgress(ByVal NextValue As Double) Implements IComExecutable.NextProgress
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' ユーザー管理，システム管理情報を書込む
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean

            ' Called from Execute, listeners see progress 10 and then 100, both before TakEnd.
            RaiseEvent NextProgress(100)

            '変更対象装置はMEの装置
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()


            'EXPBOXとOpenAPIの復元に用いる仕様
            Dim i_Auth As V521.Device.CAuthentication
            Dim i_User As V521.Device.UserAuth.CUserInfoCollection


            ' Counters are kept only when the caller allows restoring them. Otherwise each user
            ' and track on the target's B02 is flagged ExecuteCounterClear, and each collection is
            ' replaced by a copy of the flagged list.
            If Me.m_CanRestoreAuthCounter = False Then
                i_Auth = m_targetDevice.DeviceDataB02.Authentication
                i_User = New V521.Device.UserAuth.CUserInfoCollection
                Dim i_tempUser As V521.Device.UserAuth.CUserInfo

                For Each i_tempUser In i_Auth.UserCollection
                    'OpenAPI復元時の管理者ログインカウント数に使用
                    i_tempUser.ExecuteCounterClear = True
                    i_User.Add(i_tempUser)
                Next
                ' An empty source keeps the original collection: zero users gives Count 0, so no
                ' Copy assignment happens.
                If 0 < i_User.Count Then
                    i_Auth.UserCollection = i_User.Copy()
                End If

                Dim i_Track As V521.Device.UserAuth.CTrackInfoCollection

                i_Track = New V521.Device.UserAuth.CTrackInfoCollection
                Dim i_tempTrack As V521.Device.UserAuth.CTrackInfo

                ' Tracks follow the same rule as users, including keeping the original collection
                ' when it has no entries.
                For Each i_tempTrack In i_Auth.TrackCollection
                    'OpenAPI復元時の管理者ログインカウント数に使用
                    i_tempTrack.ExecuteCounterClear = True
                    i_Track.Add(i_tempTrack)
                Next
                If 0 < i_Track.Count Then
                    i_Auth.TrackCollection = i_Track.Copy()
                End If
                ' This releases only the local reference. The edited collections remain on
                ' DeviceDataB02.Authentication.
                i_Auth = Nothing
            End If
            '機能制限ライセンスを復元する場合
            If Me.m_CanRestoreReferLicence = True Then
                ' Moves the licence setting into B02 so Execute can read it from the target's B02
                ' afterwards.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
            End If

            ' Clears the collection the mode does not use. Track modes drop users, UserAuth drops
            ' tracks, and UserAuthAndTrack or any other mode keeps both. This runs after the
            ' counter loops, so the kept collection retains its flags.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case V521.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack

                Case V521.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, V521.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

                Case V521.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            End Select

            ' No path reports failure, so the success check in Execute never skips the rebuild.
            Return True

        End Function

        ''' <summary>対象装置の処理が完了した事を通知する</summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>ユーザーボックスを保持するかを指定する</summary>
        ''' <remarks>機器リストア時に一覧表示にかかる機器負荷軽減</remarks>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                ' Only stored here; the default is E_Public.
                Me.myBoxDeleteOption = value
            End Set
        End Property

    End Class
End Namespace
