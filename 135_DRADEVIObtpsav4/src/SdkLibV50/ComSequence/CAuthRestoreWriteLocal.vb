' Rebuilds a device's authentication data from values already held on the target device object and
' hands back a separate result device. Execute snapshots the target's DeviceDataB02, then lets
' WriteDeviceInfo rewrite that block in place from the target's DeviceData. It then builds the
' result device from the snapshot with the rewritten authentication laid over it. Constructor
' flags decide whether usage counters are kept or marked for clearing and whether the
' refer-licence setting is carried over. Callers run Execute, then read ExecuteResult and Device;
' progress and completion arrive through the NextProgress and TakEnd events.
Imports System.ComponentModel
Imports System.Management
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols

Imports DRADEVIO.bt.psa.v4.SdkLibV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV50.CResultEnumV50

Namespace SdkLibV50.ComSequence
    Public Class CAuthRestoreWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Holds the result built by Execute; it stays Nothing when Execute finds no target device,
        ''' and the Device setter lets a caller replace it.
        ''' </summary>
        Private m_ResultDevice As CDevice
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' When False, WriteDeviceInfo sets ExecuteCounterClear on every user and track entry of
        ''' the rewritten authentication.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' When True, the refer-licence setting moves from DeviceData into DeviceDataB02 in
        ''' WriteDeviceInfo and from there into the result device in Execute.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False
        Private m_ExecuteResult As Boolean = False
        Private m_Parent As Windows.Forms.Form

        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

        ''' <summary>
        ''' Only stores its arguments; the target device reference is kept rather than copied, so
        ''' changes the caller makes to it before Execute are seen by Execute.
        ''' </summary>
        Public Sub New(_TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, _CryptoKey As String, _CanRestoreAuthCounter As Boolean, _CanRestoreReferLicence As Boolean, _CanRestoreAuthDevice As Boolean, _CanRestoreUserAuthData As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData

        End Sub

        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Device = m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value

            End Set
        End Property

        Public Sub Execute() Implements IComExecutable.Execute
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' With no target device, ExecuteResult stays False and the sequence ends.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If
            ' The result starts as a copy of the whole target, so any part not reassigned below
            ' carries the target's values.
            m_ResultDevice = m_targetDevice.Copy

            m_LastError = ESDKLIBERROR.NO_ERROR

            'リストア前の情報を保持
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_ExecuteResult = WriteDeviceInfo()
            If m_ExecuteResult = True Then
                With m_ResultDevice
                    .DeviceDataB01 = m_BeforeDeviceData.Copy
                    .DeviceData = m_BeforeDeviceData.Copy
                    ' Only authentication comes from the rewritten DeviceDataB02; everything else
                    ' in the result's DeviceData stays at the snapshot.
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                    '定置情報
                    If m_CanRestoreReferLicence Then
                        ' By now the target's DeviceDataB02 holds the refer-licence setting that
                        ' WriteDeviceInfo copied from DeviceData.
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If

                    ' Taken after the edits above, so the result's DeviceDataB02 matches its
                    ' finished DeviceData, while DeviceDataB01 keeps the plain snapshot.
                    .DeviceDataB02 = .DeviceData.Copy
                End With
            End If
            ' Raised on both the success and the failure path, after the result fields are
            ' settled.
            RaiseEvent TakEnd()
        End Sub

        Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(value As String)
                m_LastErrorApi = value
            End Set
        End Property

        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                ' An empty string stands for having no log file.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        Public Event NextProgress(Percent As Double) Implements IComExecutable.NextProgress

        Public Property Parent As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(value As Form)
                m_Parent = value
            End Set
        End Property

        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress

        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Edits the target device's DeviceDataB02 in place; Execute builds the result from these
        ''' edits only when the return value is True.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim tTrackInfoCol As CTrackInfoCollection
            Dim tUserInfoCol As CUserInfoCollection
            Dim tUserInfo As CUserInfo
            Dim tTrackInfo As CTrackInfo

            ' Progress jumps straight to 100 before any work is done here.
            RaiseEvent NextProgress(100)

            ' DeviceDataB02's Authentication is replaced from DeviceData before the counter-clear
            ' flags below are set, so those flags are set on the copy's collections.
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

            If m_CanRestoreAuthCounter = False Then
                'カウンタ設定をクリア
                With m_targetDevice.DeviceDataB02.Authentication

                    '全体情報クリア
                    tUserInfoCol = New CUserInfoCollection
                    For Each tUserInfo In .UserCollection
                        tUserInfo.ExecuteCounterClear = True
                        tUserInfoCol.Add(tUserInfo)
                    Next
                    ' Replacement only happens when the loop found entries, so an empty user list
                    ' is left as it was.
                    If 0 < tUserInfoCol.Count Then
                        .UserCollection = tUserInfoCol.Copy
                    End If

                    tTrackInfoCol = New CTrackInfoCollection
                    For Each tTrackInfo In .TrackCollection
                        tTrackInfo.ExecuteCounterClear = True
                        tTrackInfoCol.Add(tTrackInfo)
                    Next
                    ' With, for example, three track entries, all three are flagged, then the
                    ' flagged set replaces the collection; with none, nothing is replaced.
                    If 0 < tTrackInfoCol.Count Then
                        .TrackCollection = tTrackInfoCol.Copy
                    End If
                End With
            End If

            If m_CanRestoreReferLicence Then
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
            End If

            ' The simple authentication mode decides which list survives: both track modes drop
            ' all users, user authentication drops all tracks, and None keeps both.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.None
                    '処理なし　認証なし

                Case CAuthSetting.EAuthModeSimple.TrackAccount, CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            End Select

            ' No step above reports a failure, so this is the only return and the value is always
            ' True.
            Return True
        End Function

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Write-only; the chosen option is kept in myBoxDeleteOption, which starts as E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
            Set(value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
    End Class
End Namespace
