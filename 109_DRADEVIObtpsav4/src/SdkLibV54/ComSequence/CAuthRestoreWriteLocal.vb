' Builds the device data that a locally stored device file restores onto the device, as one
' IComExecutable step whose caller reads Device and ExecuteResult once TakEnd is raised. The
' constructor fixes the target device and the restore flags. Execute snapshots the target's
' DeviceDataB02, then calls WriteDeviceInfo, which rebuilds the target's DeviceDataB02
' authentication from its DeviceData. Execute then assembles the result device from that snapshot
' plus the rebuilt authentication. User and track counters are marked for clearing unless counter
' restore was requested, and users or tracks are dropped to match the simple authentication mode.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV54.ComSequence

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' ローカルデバイスファイルの情報を機器にコピーする
    ''' </summary>
    ''' --------------------------------------------------------------------------
    Public Class CAuthRestoreWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 変更を反映させたデバイスパラメータ
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Private m_ResultDevice As DataObjectV54.CDevice

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 暗号化キー
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Private m_CryptoKey As String = ""

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 認証回数復元フラグ
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Private m_CanRestoreAuthCounter As Boolean = False

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' ライセンス設定復元フラグ
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Private m_CanRestoreReferLicence As Boolean = False

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 実行結果
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Private m_ExecuteResult As Boolean = False

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 親フォーム
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Private m_Parent As System.Windows.Forms.Form

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 機器情報、認証情報 復元フラグ
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

#Region "メンバー定数"
        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' デバイスの実行状況を表示する
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Public Event NextProgress(ByVal progress As Double) Implements IComExecutable.NextProgress

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 手動モードで一時停止する場合に呼ばれる
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' すべての実行が終わった時に呼ばれる
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' デバイスの実行が終わった時に呼ばれる
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

#End Region

#Region "メソッド"

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">対象デバイス</param>
        ''' <param name="_LogFolder">ログ格納フォルダ</param>
        ''' <param name="_DataFolder">作業用テンポラリフォルダ</param>
        ''' --------------------------------------------------------------------------
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
            ' The base sequence receives the log and working folders, and the other arguments are
            ' kept unchanged for Execute and WriteDeviceInfo. _TargetDevice may be Nothing;
            ' Execute handles that by ending with a False result.
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
            Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            Me.m_CanRestoreReferLicence = _CanRestoreReferLicence
            Me.m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            Me.m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 変更を反映させたデバイスパラメータ
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Holds Nothing until Execute gets past its null check or a caller assigns it,
                ' because m_ResultDevice is set only there and in this setter.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DataObjectV54.CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 実行
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the UI process pending messages before the synchronous work starts, so the
            ' progress display can repaint.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' With no target, the result is False and TakEnd is still raised, so a caller waiting
            ' on it is released; m_ResultDevice keeps whatever it held before.
            If Me.m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If
            ' The result is copied before WriteDeviceInfo replaces the target's DeviceDataB02
            ' authentication. Only the members reassigned in the block below take the rebuilt
            ' values.
            Me.m_ResultDevice = Me.m_targetDevice.Copy

            ' Resets the error code before each run so a failure from an earlier call is not
            ' reported for this one.
            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            ' Snapshot of DeviceDataB02 taken while it still holds its own authentication and
            ' licence settings. WriteDeviceInfo overwrites those on the target next.
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy

            ' WriteDeviceInfo returns True on every path, so the merge block runs whenever a
            ' target device was given.
            Me.m_ExecuteResult = Me.WriteDeviceInfo()

            If Me.m_ExecuteResult = True Then
                ' DeviceDataB01 keeps the untouched snapshot. DeviceData starts from the snapshot
                ' and then takes the rebuilt authentication and, if requested, the licence
                ' setting.
                With Me.m_ResultDevice
                    .DeviceDataB01 = Me.m_BeforeDeviceData.Copy()
                    .DeviceData = Me.m_BeforeDeviceData.Copy
                    .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                    ' Without this flag the licence setting stays as it was in the snapshot of the
                    ' original DeviceDataB02.
                    If Me.m_CanRestoreReferLicence Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    ' Copied last so DeviceDataB02 matches DeviceData after every edit above;
                    ' DeviceDataB01 alone still holds the pre-run values.
                    .DeviceDataB02 = .DeviceData.Copy()
                End With
            End If

            ' Raised on success as well, so listeners must read ExecuteResult to tell the outcomes
            ' apart.
            RaiseEvent TakEnd()
        End Sub

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 実行結果
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property


        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' faultcode is kept as a string. The getter converts it with CInt, so it must hold
                ' numeric text. The setter writes the decimal form back, e.g. 12 becomes "12".
                Return CInt(Me.m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                Me.m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return Me.m_LastErrorApi
            End Get
            Set(ByVal value As String)
                Me.m_LastErrorApi = value
            End Set
        End Property


        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty name means no logger has been created for this sequence.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' 親フォーム
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                Me.m_Parent = Value
            End Set
        End Property

        ''' --------------------------------------------------------------------------
        ''' <summary>
        ''' デバイスの情報を書き換える
        ''' </summary>
        ''' --------------------------------------------------------------------------
        Public Function WriteDeviceInfo() As Boolean
            Dim MyTrackInfoCollection As Device.UserAuth.CTrackInfoCollection
            Dim MyUserInfoCollection As Device.UserAuth.CUserInfoCollection
            Dim myUserInfo As Device.UserAuth.CUserInfo
            Dim myTrackInfo As Device.UserAuth.CTrackInfo
            ' Progress jumps straight to 100 before the in-memory edits below, which raise no
            ' further progress.
            RaiseEvent NextProgress(100)
            ' Copies the DeviceData authentication into DeviceDataB02 before the counter-clear
            ' flags below are set on that copy.
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy
            ' Counter clearing applies only when counter restore is off. For example, with two
            ' users and one track, all three entries get ExecuteCounterClear set and the
            ' collections are replaced by the flagged ones.
            If Me.m_CanRestoreAuthCounter = False Then
                With m_targetDevice.DeviceDataB02.Authentication
                    ' 認証回数クリア指示設定

                    MyUserInfoCollection = New Device.UserAuth.CUserInfoCollection

                    ' CStr(True) stores the string "True"; each user is flagged in place and then
                    ' added to the rebuilt collection.
                    For Each myUserInfo In .UserCollection
                        myUserInfo.ExecuteCounterClear = CStr(True)
                        MyUserInfoCollection.Add(myUserInfo)
                    Next

                    ' An empty user collection leaves the original, also empty, collection in
                    ' place instead of assigning a new empty copy.
                    If 0 < MyUserInfoCollection.Count Then
                        .UserCollection = MyUserInfoCollection.Copy
                    End If

                    'カード認証時
                    MyTrackInfoCollection = New Device.UserAuth.CTrackInfoCollection

                    ' Card-authentication tracks get the same counter-clear flag, collected in the
                    ' same way as the users above.
                    For Each myTrackInfo In .TrackCollection
                        myTrackInfo.ExecuteCounterClear = CStr(True)
                        MyTrackInfoCollection.Add(myTrackInfo)
                    Next

                    If 0 < MyTrackInfoCollection.Count Then
                        ' As with users, the replacement happens only when at least one track was
                        ' present.
                        .TrackCollection = MyTrackInfoCollection.Copy
                    End If

                End With
            End If

            ' Copies the licence setting from DeviceData into DeviceDataB02; Execute later copies
            ' it from DeviceDataB02 into the result device.
            If Me.m_CanRestoreReferLicence = True Then
                ' 既に値は入っている
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
            End If
            ' Trims collections the mode does not use. For example, TrackAccount or
            ' TrackPasswordOnly empties the user list and keeps tracks, while UserAuth empties the
            ' track list and keeps users.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                ' UserAuthAndTrack keeps both lists, as does any mode not named in this Select
                ' Case.
                Case DataObjectV54.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Case DataObjectV54.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, DataObjectV54.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case DataObjectV54.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select
            ' No path returns False; a failure inside these edits surfaces only as an exception to
            ' Execute's caller.
            Return True
        End Function


        ''' <summary>
        ''' Write-only option; the value is kept in myBoxDeleteOption.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal Value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to E_Public until a caller assigns BoxDeleteOption.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#End Region

    End Class

End Namespace
