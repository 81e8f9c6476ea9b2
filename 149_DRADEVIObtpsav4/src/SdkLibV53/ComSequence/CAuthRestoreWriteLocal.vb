' Rebuilds a device's authentication data in memory and hands back an updated device copy through
' the IComExecutable contract. Execute snapshots the target's DeviceDataB02, then calls
' WriteDeviceInfo. WriteDeviceInfo overwrites the target's B02 authentication from its DeviceData,
' flags counters for clearing unless counter restore is allowed, copies refer-licence settings
' when permitted, and trims the user or track collections to the auth mode. Execute then builds
' the result device from the snapshot plus that rewritten authentication. Callers construct with
' the flags, call Execute, and read ExecuteResult, Device and the error properties after TakEnd.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Tool
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.utility
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports System.Windows.Forms

Namespace SdkLibV53.ComSequence
    Public Class CAuthRestoreWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Copy of the target taken at the start of Execute and then given the restored data; stays
        ''' Nothing when Execute finds no target device.
        ''' </summary>
        Private m_ResultDevice As CDevice
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' When False, WriteDeviceInfo sets ExecuteCounterClear on every user and track, so
        ''' counters are not carried over from the restored data.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' When True, refer-licence settings go from DeviceData into the target's B02 in
        ''' WriteDeviceInfo, and from there into the result device in Execute.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False
        ''' <summary>
        ''' Set only by Execute; stays False when there is no target device.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False
        Private m_Parent As Form

        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

        Public Sub New(ByVal _TargetDevice As CDevice, _
                        ByVal _LogFolder As String, _
                        ByVal _DataFolder As String, _
                        ByVal _CryptoKey As String, _
                        ByVal _CanRestoreAuthCounter As Boolean, _
                        ByVal _CanRestoreReferLicence As Boolean, _
                        ByVal _CanRestoreAuthDevice As Boolean, _
                        ByVal _CanRestoreUserAuthData As Boolean _
                      )
            ' The flags are fixed here for the lifetime of the sequence; the target device is kept
            ' in the inherited m_targetDevice.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub

        '''--------------------------------------------------------------------------------
        ''' <summary>情報の復元が完了した機器のインスタンス</summary>
        '''--------------------------------------------------------------------------------
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        '''--------------------------------------------------------------------------------
        ''' <summary>機器認証情報(MNGC)</summary>
        '''--------------------------------------------------------------------------------
        Public Property DeviceManagementInfo As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the hosting form process pending messages before the synchronous work that
            ' follows.
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' With no target device the result stays False and the sequence ends.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            ' Copied before WriteDeviceInfo changes the target, so the result's data outside the
            ' fields set below reflect the target as it was at the start.
            m_ResultDevice = m_targetDevice.Copy()
            m_LastError = ESDKLIBERROR.NO_ERROR

            ' Snapshot of B02 taken before WriteDeviceInfo overwrites the target's B02; it becomes
            ' the base for the result's B01 and DeviceData.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()

            ' WriteDeviceInfo returns True on every path, so the update below follows whenever a
            ' target device is present.
            m_ExecuteResult = Me.WriteDeviceInfo()

            If m_ExecuteResult = True Then
                '情報復元完了時の機器データを新しいリビジョンに更新する 
                With m_ResultDevice
                    ' B01 and DeviceData each get their own copy of the snapshot, so later edits
                    ' to DeviceData do not reach B01.
                    .DeviceDataB01 = m_BeforeDeviceData.Copy()
                    .DeviceData = m_BeforeDeviceData.Copy()
                    ' Only authentication, and the refer licence below, come from the rewritten
                    ' B02. For example, a user flagged for counter clearing in WriteDeviceInfo
                    ' appears flagged here, while the rest of DeviceData keeps the snapshot
                    ' values.
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    If m_CanRestoreReferLicence = True Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    End If
                    ' Makes the newest revision equal to the finished DeviceData.
                    .DeviceDataB02 = .DeviceData.Copy()
                End With
            End If

            ' Raised on both paths; listeners should read ExecuteResult and Device only after this
            ' event.
            RaiseEvent TakEnd()
        End Sub


        Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return (m_ExecuteResult)
            End Get
        End Property

        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return (m_LastError)
            End Get
            Set(value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' CInt on the stored string throws InvalidCastException when the fault code is not
                ' numeric; the setter stores decimal text, so 5 becomes "5".
                Return CInt(m_Fault.faultcode)
            End Get
            Set(value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return (m_LastErrorApi)
            End Get
            Set(value As String)
                m_LastErrorApi = value
            End Set
        End Property

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Gives an empty name rather than failing when no logger exists.
                If myLogger Is Nothing Then
                    Return ("")
                End If
                Return (myLogger.FileName)
            End Get
        End Property

        Public Event NextProgress(ByVal nextValue As Double) Implements IComExecutable.NextProgress


        Public Property Parent As Form Implements IComExecutable.Parent
            Get
                Return (m_Parent)
            End Get
            Set(value As Form)
                m_Parent = value
            End Set
        End Property

        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress


        Public Event TakEnd() Implements IComExecutable.TakEnd

        '''--------------------------------------------------------------------------------
        ''' <summary>
        ''' 情報(認証情報(カウンタ以外)/リファーライセンス情報)の書き込みを行う。
        ''' </summary>
        ''' <remarks>リファーライセンス情報を除く書き込みは、上位クラスの「書き込み」メソッドで行なう。</remarks>
        '''--------------------------------------------------------------------------------
        Public Function WriteDeviceInfo() As Boolean
            ' Progress goes straight from 10 to 100, with no intermediate steps.
            RaiseEvent NextProgress(100)

            ' B02 takes the authentication recovered into DeviceData. The counter handling below
            ' acts on B02's collections.
            Me.m_targetDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceData.Authentication.Copy()

            ' Each entry is flagged and collected into a fresh collection, and a copy of that
            ' collection then replaces the original.
            If m_CanRestoreAuthCounter = False Then
                With Me.m_targetDevice.DeviceDataB02.Authentication
                    Dim tmpUserColl As New CUserInfoCollection
                    For Each tmpUserInfo As CUserInfo In .UserCollection
                        ' The flag is held as text; CStr(True) yields "True".
                        tmpUserInfo.ExecuteCounterClear = CStr(True)
                        tmpUserColl.Add(tmpUserInfo)
                    Next
                    ' An empty source leaves the existing empty collection in place instead of
                    ' assigning a new one.
                    If 0 < tmpUserColl.Count Then
                        .UserCollection = tmpUserColl.Copy()
                    End If

                    Dim tmpTrackColl As New CTrackInfoCollection
                    For Each tmpTrackInfo As CTrackInfo In .TrackCollection
                        tmpTrackInfo.ExecuteCounterClear = CStr(True)
                        tmpTrackColl.Add(tmpTrackInfo)
                    Next
                    If 0 < tmpTrackColl.Count Then
                        .TrackCollection = tmpTrackColl.Copy()
                    End If
                End With
            End If

            'リファーライセンス情報の復元
            If m_CanRestoreReferLicence = True Then
                ' Replaces the B02 refer-licence settings entirely with a copy of the DeviceData
                ' ones.
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
            End If

            ' Trims to the auth mode after the counter flagging. UserAuthAndTrack keeps both
            ' collections, the two track modes drop users, and UserAuth drops tracks. Any other
            ' mode leaves both collections untouched.
            Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Case CAuthSetting.EAuthModeSimple.TrackAccount, CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case CAuthSetting.EAuthModeSimple.UserAuth
                    Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select

            ' No failure path exists, so the caller's ExecuteResult is always True once a target
            ' device is present.
            Return (True)
        End Function

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Write-only; until it is set, the option stays E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
            Set(value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
    End Class
End Namespace
