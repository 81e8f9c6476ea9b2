' Restores a device's authentication settings from its backup data, working only on the in-memory
' device objects. Execute first snapshots the target's DeviceDataB02. WriteDeviceInfo then
' rewrites that B02 authentication from DeviceData. Execute finally builds a result device: B01
' holds the snapshot, and DeviceData and B02 carry the rewritten authentication. Flags given to
' the constructor decide whether usage counters are cleared and whether the reference licence
' setting is carried over. Progress goes out through NextProgress (10, then 100), and TakEnd is
' raised on both the success and the no-target path, after which callers read ExecuteResult and
' Device.
Imports System.Drawing
Imports System.Runtime
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AddressBook
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.SecuritySetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.SecuritySetting.PSWC
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.ListBinding
Imports DRADEVIO.bt.psa.v4.XsdObjectV55
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV55

Namespace SdkLibV55.ComSequence

Public Class CAuthRestoreWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable

#Region "private property"
    ''' <summary>
    ''' Filled by Execute from a copy of the target; stays Nothing when Execute finds no target, so
    ''' Device then returns Nothing.
    ''' </summary>
    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String = ""
    ''' <summary>
    ''' When False, WriteDeviceInfo marks every user and track in B02 to have its counter cleared.
    ''' </summary>
    Private m_CanRestoreAuthCounter As Boolean = False
    ''' <summary>
    ''' When True, the reference licence setting is taken from DeviceData into the target's B02 and
    ''' again into the result's DeviceData.
    ''' </summary>
    Private m_CanRestoreReferLicence As Boolean = False
    ''' <summary>
    ''' Only Execute sets this; it is False before Execute runs and when no target device is given.
    ''' </summary>
    Private m_ExecuteResult As Boolean = False
    Private m_Parent As Form
    Private m_CanRestoreAuthDevice As Boolean = False
    Private m_CanRestoreUserAuthData As Boolean = False

#End Region

    ''' <summary>
    ''' デバイス情報復元書込みシーケンス コンストラクタ
    ''' </summary>
    ''' <param name="_TargetDevice">実行対象デバイス情報</param>
    ''' <param name="_LogFolder">ログ出力フォルダ名</param>
    ''' <param name="_DataFolder">データフォルダ名</param>
    ''' <param name="_CryptoKey">標準データの暗号鍵</param>
    Sub New(ByVal _TargetDevice As CDevice _
            , ByVal _LogFolder As String _
            , ByVal _DataFolder As String _
            , ByVal _CryptoKey As String _
            , ByVal _CanRestoreAuthCounter As Boolean _
            , ByVal _CanRestoreReferLicence As Boolean _
            , ByVal _CanRestoreAuthDevice As Boolean _
            , ByVal _CanRestoreUserAuthData As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
        ' The target is kept in the inherited field that both Execute and WriteDeviceInfo read;
        ' WriteDeviceInfo changes this object's B02 in place.
        Me.m_targetDevice = _TargetDevice
        Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
        Me.m_CanRestoreReferLicence = _CanRestoreReferLicence
        Me.m_CanRestoreAuthDevice = _CanRestoreAuthDevice
        Me.m_CanRestoreUserAuthData = _CanRestoreUserAuthData

    End Sub

#Region "property"

    ''' <summary>
    '''処理結果の取得、参照
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return Me.m_DeviceManagementInfo
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            Me.m_DeviceManagementInfo = value
        End Set
    End Property

#End Region

#Region "method"
    Public Sub Execute() Implements IComExecutable.Execute
        ' Pending window messages are processed so the parent form can repaint before the first
        ' progress value is sent.
        Application.DoEvents()
        RaiseEvent NextProgress(10)

        '対象デバイス未指定
        If Me.m_targetDevice Is Nothing Then
            ' Even without a target, TakEnd is still raised so listeners receive the end signal.
            Me.m_ExecuteResult = False
            RaiseEvent TakEnd()
            Return
        End If
        ' The copy is made before WriteDeviceInfo changes the target, so every part of the result
        ' except the three data sets reflects the unmodified target.
        Me.m_ResultDevice = Me.m_targetDevice.Copy
        Me.m_LastError = ESDKLIBERROR.NO_ERROR
        '前処理を行う(アクセストークン、デバイス情報取得)
        Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
        Me.m_ExecuteResult = WriteDeviceInfo()

        ' WriteDeviceInfo returns True on every path, so this branch runs whenever a target
        ' exists.
        If Me.m_ExecuteResult Then
            '書込み成功場合
            With m_ResultDevice
                .DeviceDataB01 = Me.m_BeforeDeviceData.Copy()
                .DeviceData = Me.m_BeforeDeviceData.Copy()
                ' Only authentication, and optionally the licence setting, come from the rewritten
                ' B02; every other setting in DeviceData comes from the snapshot.
                .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                If Me.m_CanRestoreReferLicence Then
                    .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                End If
                ' B02 is set from the assembled DeviceData, so those two end with the same
                ' contents while B01 keeps the snapshot.
                .DeviceDataB02 = .DeviceData.Copy()
            End With
        End If

        RaiseEvent TakEnd()
    End Sub

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return Me.m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    '''     エラー情報の設定、参照
    ''' </summary>
    Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return Me.m_LastError
        End Get
        Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
            Me.m_LastError = Value
        End Set
    End Property
    ''' <summary>
    '''     SDKのエラー情報
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' Reads the fault code held in the inherited fault object.
            Return m_Fault.faultcode
        End Get
        Set(ByVal value As Integer)
            Me.m_Fault.faultcode = value
        End Set
    End Property
    ''' <summary>
    ''' OpenAPIエラー情報
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return Me.m_LastErrorApi
        End Get
        Set(ByVal value As String)
            Me.m_LastErrorApi = value
        End Set
    End Property
    ''' <summary>
    '''     ログファイル名の参照
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Without a logger an empty name is returned instead of failing.
            If Me.myLogger Is Nothing Then Return ""
            Return Me.myLogger.FileName
        End Get
    End Property
    ''' <summary>
    '''プログレス更新通知
    ''' </summary>
    Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress
    Public Property Parent As Form Implements IComExecutable.Parent
        Get
            Return Me.m_Parent
        End Get
        Set(ByVal value As Form)
            Me.m_Parent = value
        End Set
    End Property
    Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
    ''' <summary>
    '''処理終了通知
    ''' </summary>
    Public Event TakEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' Rewrites the target's B02 in place and returns True; Execute relies on calling it only after
    ''' taking its snapshot.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean

        RaiseEvent NextProgress(100)

        '認証デバイス情報連携用の復元ファイルの場合
        'バックアップファイルを今回バージョンに新たに定義した項目のみ対象デバイス情報にコピー
        m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()
        ' Example: with two users and one track, all three get ExecuteCounterClear set to True and
        ' are placed in rebuilt collections.
        If Not Me.m_CanRestoreAuthCounter Then
            With m_targetDevice.DeviceDataB02.Authentication
                Dim newUserCollection As New CUserInfoCollection
                For Each user As CUserInfo In .UserCollection
                    ' The user objects from B02's collection are changed directly before being
                    ' added to the new collection.
                    user.ExecuteCounterClear = True
                    newUserCollection.Add(user)
                Next
                ' An empty collection is left as it is rather than replaced.
                If 0 < newUserCollection.Count Then
                    .UserCollection = newUserCollection.Copy
                End If
                Dim newTrackCollection As New CTrackInfoCollection
                For Each track As CTrackInfo In .TrackCollection
                    track.ExecuteCounterClear = True
                    newTrackCollection.Add(track)
                Next
                If 0 < newTrackCollection.Count Then
                    .TrackCollection = newTrackCollection.Copy
                End If

            End With

        End If
        If Me.m_CanRestoreReferLicence Then
            ' The licence setting is copied from DeviceData, matching what Execute later places in
            ' the result.
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
        End If
        ' Only UserAuth mode changes the collections here; None and any other mode leave them
        ' untouched.
        Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
            ' In UserAuth mode the user list is emptied after the counter step, so counter flags
            ' set on users do not remain.
            Case CAuthSetting.EAuthModeSimple.UserAuth, _
                 CAuthSetting.EAuthModeSimple.UserAuth
                'カード おまかせ
                'カードを消去する
                m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            Case CAuthSetting.EAuthModeSimple.UserAuth
                'ICカード　クリア
                'ICカードを消去する
                m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
        End Select

        ' No failure is reported from this method; the result depends only on whether a target
        ' exists.
        Return True
    End Function

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
    ''' <summary>
    ''' Write-only; the value is kept in myBoxDeleteOption.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            Me.myBoxDeleteOption = value
        End Set
    End Property
    ''' <summary>
    ''' Holds E_Public until BoxDeleteOption is assigned.
    ''' </summary>
    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#End Region

End Class

End Namespace
