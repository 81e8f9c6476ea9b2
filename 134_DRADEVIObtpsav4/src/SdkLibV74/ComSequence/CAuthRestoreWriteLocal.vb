' Prepares an authentication restore for one device by working only on its in-memory data objects.
' Execute copies the target device, snapshots its current B02 data, then calls WriteDeviceInfo.
' WriteDeviceInfo rewrites the target's B02 authentication (and B02VLAN when VLAN is enabled) from
' DeviceData, can mark execution counters for clearing, can carry over the ReferLicence setting,
' and prunes user or track lists by the simple authentication mode. Execute then builds the result
' device from the snapshot plus that prepared authentication, so its DeviceData, B01 and B02
' agree. Progress goes out through NextProgress and completion through TakEnd, with the
' constructor's flags steering the optional steps.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.IDeviceSDK.CAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV74
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV74.ComSequence
''' <summary>
''' Callers read the outcome through Device and ExecuteResult only after TakEnd is raised, because
''' Execute fills m_ResultDevice and m_ExecuteResult just before raising it.
''' </summary>
Public Class CAuthRestoreWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable

#Region "Member Variables"
    ''' <summary>
    ''' Holds a copy of the target made at the start of Execute and completed afterwards; it stays
    ''' Nothing if the target was missing.
    ''' </summary>
    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String = ""
    ''' <summary>
    ''' When False, WriteDeviceInfo sets ExecuteCounterClear on every user (and, outside VLAN, every
    ''' track) so their usage counters are reset.
    ''' </summary>
    Private m_CanRestoreAuthCounter As Boolean = False
    Private m_CanRestoreReferLicence As Boolean = False
    Private m_ExecuteResult As Boolean = False

    'プラグインのスコープ
    Private m_Parent As System.Windows.Forms.Form
    'ユーザ認証設定機能ACCを復元可能か否か
    Private m_CanRestoreAuthDevice As Boolean = False

    'ユーザ情報を復元可能か否か
    Private m_CanRestoreUserAuthData As Boolean = False
#End Region

#Region "PublicMethod"
    ''' <summary>
    ''' Only stores its arguments; no device data is read or changed until Execute runs.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, _
                   ByVal _LogFolder As String, _
                   ByVal _DataFolder As String, _
                   ByVal _CryptoKey As String, _
                   ByVal _CanRestoreAuthCounter As Boolean, _
                   ByVal _CanRestoreReferLicence As Boolean, _
                   ByVal _CanRestoreAuthDevice As Boolean, _
                   ByVal _CanRestoreUserAuthData As Boolean)

        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey

        ' m_targetDevice is inherited; WriteDeviceInfo later changes this object itself, not the
        ' result copy.
        m_targetDevice = _TargetDevice
        m_CanRestoreAuthCounter = _CanRestoreAuthCounter
        m_CanRestoreReferLicence = _CanRestoreReferLicence
        m_CanRestoreAuthDevice = _CanRestoreAuthDevice
        m_CanRestoreUserAuthData = _CanRestoreUserAuthData

    End Sub

    ''' <summary>
    ''' 実行後のデバイスプロパティ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property

    ''' <summary>
    ''' 実行対象のデバイスプロパティ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' デバイス設定復元処理実行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute
        ' Lets the UI process pending messages before the first progress event.
        System.Windows.Forms.Application.DoEvents()
        RaiseEvent NextProgress(10)

        ' 未設定であれば、処理を終了する。
        If m_targetDevice Is Nothing Then
            ' A missing target is the only case shown where the result is False, because
            ' WriteDeviceInfo always returns True when it finishes. TakEnd is still raised, so
            ' callers waiting on it are not left hanging.
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If

        m_ResultDevice = m_targetDevice.Copy()
        m_LastError = ESDKLIBERROR.NO_ERROR

        ' The snapshot must be taken before WriteDeviceInfo, because that method replaces
        ' DeviceDataB02.Authentication. This keeps the pre-restore B02 settings apart from the new
        ' authentication.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
        m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy

        ''0.デバイス情報設定処理
        m_ExecuteResult = Me.WriteDeviceInfo()

        If m_ExecuteResult = True Then
            With m_ResultDevice
                ' B01 and DeviceData both start from the pre-restore B02 snapshot. Only their
                ' authentication, and optionally ReferLicence, is then swapped for what
                ' WriteDeviceInfo prepared.
                .DeviceDataB01 = m_BeforeDeviceData.Copy()          ' Webからも取得できるため、Web取得情報を更新する
                .DeviceData = m_BeforeDeviceData.Copy()             ' devicedata.xml への書き込み情報
                ' Takes the authentication that WriteDeviceInfo built from DeviceData, with
                ' counters flagged and lists pruned.
                .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                If m_CanRestoreReferLicence = True Then                                                     ' ユーザーが「ユーザー情報各種」を選択している場合は、
                    .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = _
                              m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                End If
                ' Copying DeviceData last makes B02 match DeviceData, including the ReferLicence
                ' override just applied.
                .DeviceDataB02 = .DeviceData.Copy()

                ' The VLAN block mirrors the non-VLAN one. It does not apply the ReferLicence
                ' override to VLAN data.
                If m_targetDevice.IsVLANEnable = True Then
                    .DeviceDataB01VLAN = m_BeforeDeviceDataVLAN.Copy()          ' Webからも取得できるため、Web取得情報を更新する
                    .DeviceDataVLAN = m_BeforeDeviceDataVLAN.Copy()             ' devicedata.xml への書き込み情報
                    .DeviceDataVLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy()
                    .DeviceDataB02VLAN = .DeviceDataVLAN.Copy()
                End If

            End With

        End If

        ' Raised whether WriteDeviceInfo ran or not, so it marks completion but not success.
        RaiseEvent TakEnd()

    End Sub

    ''' <summary>
    ''' 実行結果
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' Sdklib結果エラーコード
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    ''' <summary>
    ''' The fault code is kept as a string. CInt fails on a value that is not numeric, and the
    ''' setter stores the integer back as its string form.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_LastErrorApi
        End Get
        Set(ByVal Value As String)
            m_LastErrorApi = Value
        End Set
    End Property

    ''' <summary>
    ''' ログファイルパス
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists, rather than failing.
            If Me.myLogger Is Nothing Then
                Return ""
            Else
                Return Me.myLogger.FileName
            End If
        End Get
    End Property

    ''' <summary>
    ''' 進捗率加算時に発生するイベント
    ''' </summary>
    ''' <remarks></remarks>
    Public Event NextProgress(ByVal count As Double) Implements IComExecutable.NextProgress

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' プログレスバー操作イベント
    ''' </summary>
    ''' <param name="flag"></param>
    ''' <remarks></remarks>
    Public Event PauseProgress(ByVal flag As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' プログレスバー操作イベント
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <remarks></remarks>
    Public Event TakEnd() Implements IComExecutable.TakEnd


#End Region

#Region "PrivateMethod"

    ' デバイスに対してデバイス情報復元処理を実行する関数

    Public Function WriteDeviceInfo() As Boolean

        ' This snapshot of DeviceData authentication is taken before the counter flags below are
        ' set on it.
        Me.m_targetDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceData.Authentication.Copy

        ' 認証機能（AuthenticationManagement）を復元するかいなかを判断する。
        ' m_CanRestoreAuthCounterが、false（復元対象外）の場合、
        ' 各ユーザーの実行回数カウンタを初期化する。

        If m_CanRestoreAuthCounter = False Then
            'DeviceDataB01（現在の設定）のユーザー情報
            With Me.m_targetDevice.DeviceDataB02.Authentication
                ' A new collection is filled with the same user objects after each is flagged. For
                ' example, three users all get ExecuteCounterClear = "True" and the collection of
                ' three replaces the old one.
                Dim w_UserCollection As New Device.UserAuth.CUserInfoCollection
                '6.2.2 ユーザ情報（基本情報）の使用バッチ動作回数の初期化
                For Each singleUserInfo As Device.UserAuth.CUserInfo In .UserCollection
                    singleUserInfo.ExecuteCounterClear = CStr(True)
                    w_UserCollection.Add(singleUserInfo)
                Next
                ' With zero users the original, already empty, collection is left in place.
                If 0 < w_UserCollection.Count Then
                    .UserCollection = w_UserCollection.Copy()
                End If
                Dim w_TrackCollection As New Device.UserAuth.CTrackInfoCollection
                '6.2.3 カードユーザ情報（ICカードユーザー設定但し但しTrackCollectionを利用しているプロダクト）の使用バッチ動作回数の初期化
                For Each singleTrackInfo As Device.UserAuth.CTrackInfo In .TrackCollection
                    singleTrackInfo.ExecuteCounterClear = CStr(True)
                    w_TrackCollection.Add(singleTrackInfo)
                Next
                ' The same rule applies to tracks: the collection is replaced only if at least one
                ' track exists.
                If 0 < w_TrackCollection.Count Then
                    .TrackCollection = w_TrackCollection.Copy()
                End If
            End With
        End If

        ' This copy must happen before Execute reads ReferLicenceSetting from the target's B02,
        ' which it does under the same flag.
        If Me.m_CanRestoreReferLicence = True Then                                                     ' ユーザーが「ユーザー情報各種」を選択している場合は、
            Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = _
                Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
        End If


        ' Track-only modes drop users, UserAuth drops tracks, UserAuthAndTrack keeps both, and any
        ' other mode changes nothing. For example, with TrackPasswordOnly the track list stays and
        ' UserCollection is emptied.
        Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
            Case DataObjectV74.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                 DataObjectV74.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            Case DataObjectV74.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            ' This mode is listed with no action so that both user and track lists survive.
            Case DataObjectV74.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
        End Select

        'VLAN
        If m_targetDevice.IsVLANEnable = True Then
            ' VLAN authentication is rebuilt from DeviceDataVLAN in the same way, but only when
            ' the device reports VLAN enabled.
            m_targetDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataVLAN.Authentication.Copy

            ' In the VLAN data only UserCollection entries are flagged; TrackCollection is not
            ' touched here.
            If m_CanRestoreAuthCounter = False Then
                'DeviceDataB01（現在の設定）のユーザー情報
                With Me.m_targetDevice.DeviceDataB02VLAN.Authentication
                    Dim w_UserCollection As New Device.UserAuth.CUserInfoCollection
                    '6.2.2 ユーザ情報（基本情報）の使用バッチ動作回数の初期化
                    For Each singleUserInfo As Device.UserAuth.CUserInfo In .UserCollection
                        singleUserInfo.ExecuteCounterClear = CStr(True)
                        w_UserCollection.Add(singleUserInfo)
                    Next
                    If 0 < w_UserCollection.Count Then
                        .UserCollection = w_UserCollection.Copy()
                    End If
                End With
            End If

            ' The same mode rule as for the main data, applied to the VLAN authentication.
            Select Case Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode
                Case DataObjectV74.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, _
                     DataObjectV74.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()

                Case DataObjectV74.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Me.m_targetDevice.DeviceDataB02VLAN.Authentication.TrackCollection.Clear()

                Case DataObjectV74.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
            End Select

        End If

        '進捗加算
        RaiseEvent NextProgress(100)

        ' There is no failure return, so ExecuteResult can only be False through the
        ' missing-target path in Execute.
        Return True
    End Function


    ''' <summary>
    ''' 次のデバイスに移動するイベント
    ''' </summary>
    ''' <param name="count"></param>
    ''' <remarks></remarks>
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' ユーザーボックスの削除範囲選択オプションを設定する。
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal Value As EUserBoxDeleteOption)
            myBoxDeleteOption = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to E_Public. The property that sets it is write-only, so the value cannot be read
    ''' back from outside.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#End Region

End Class
End Namespace
