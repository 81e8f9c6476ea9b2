' Restores a device's authentication data by changing only the in-memory device objects. Execute
' snapshots the target's B02 data, then calls WriteDeviceInfo to rebuild the target's B02
' authentication from its current DeviceData. It then builds a result device whose B01 holds the
' snapshot and whose DeviceData and B02 carry the rebuilt authentication. Progress reaches the
' caller through NextProgress at 10 and then 100, followed by TakEnd, after which ExecuteResult
' and Device hold the outcome. The constructor flags choose whether user and track counters are
' marked for clearing and whether the refer-licence setting is carried over.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV422.ComSequence
    ''' <summary>
    ''' State Machine for Restore Auth Counter
    ''' </summary>
    Public Class CAuthRestoreWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable


        ''' <summary>
        ''' Backs the Device property. It is filled only by Execute, from a copy of the target, so
        ''' it stays as it was when the target is Nothing.
        ''' </summary>
        Private m_ResultDevice As CDevice
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' When False, WriteDeviceInfo marks every user and track entry with ExecuteCounterClear
        ''' instead of restoring their counters.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' When True, the refer-licence setting goes from the target's DeviceData into its B02, and
        ''' from there into the result device.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False
        ''' <summary>
        ''' Stays False until Execute runs with a target. WriteDeviceInfo always returns True, so
        ''' any non-Nothing target yields True.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False
        Private m_Parent As Form
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

        ''' <summary>
        ''' Only stores its arguments and passes the log and data folders to the base sequence; no
        ''' work happens until Execute.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            'Initialize Job
            m_targetDevice = _TargetDevice
            Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            Me.m_CanRestoreReferLicence = _CanRestoreReferLicence
            Me.m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            Me.m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub
        ''' <summary>
        ''' Returns the result built by Execute, not the target given to the constructor.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                Me.m_ResultDevice = value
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
        ''' <summary>
        ''' Callers should read ExecuteResult and Device only after TakEnd, which is raised on both
        ''' the early exit and the normal path.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Call System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)
            ' With no target there is nothing to copy, so the result is False and Device is left
            ' unchanged.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            ' The later data-set assignments are made on this copy, m_ResultDevice, rather than
            ' directly on the target.
            m_ResultDevice = m_targetDevice.Copy
            m_LastError = ESDKLIBERROR.NO_ERROR
            ' Must run before WriteDeviceInfo, which overwrites the target's B02 authentication.
            ' This snapshot becomes B01 and the base of DeviceData.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_ExecuteResult = WriteDeviceInfo()

            If m_ExecuteResult Then
                ' Example: target B02 holds settings S with old authentication A0, and DeviceData
                ' holds authentication A1. The result gets B01 = S with A0, DeviceData = S with A1
                ' as rebuilt in B02, and B02 equal to that DeviceData.
                With m_ResultDevice
                    .DeviceDataB01 = m_BeforeDeviceData.Copy 'Backup Before Change
                    .DeviceData = m_BeforeDeviceData.Copy
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                    ' Replaces the snapshot's refer-licence setting with the one WriteDeviceInfo
                    ' copied into the target's B02 from DeviceData.
                    If Me.m_CanRestoreReferLicence Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    ' Set last so that B02 matches DeviceData after both replacements.
                    .DeviceDataB02 = .DeviceData.Copy 'Backup AfterChange
                End With
            End If
            RaiseEvent TakEnd()
        End Sub
        ''' <summary>
        ''' Return Execute Result 
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property
        ''' <summary>
        ''' Reset to NO_ERROR at the start of each Execute that has a target.
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                Me.m_Fault.faultcode = value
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
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Gives an empty name when no logger exists, rather than reading from Nothing.
                If Me.myLogger Is Nothing Then Return ""
                Return Me.myLogger.FileName
            End Get
        End Property
        Public Event NextProgress(ByVal Point As Double) Implements IComExecutable.NextProgress
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal Value As Form)
                Me.m_Parent = Value
            End Set
        End Property
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ''' <summary>
        ''' Rebuilds the target's B02 authentication and always returns True. Execute depends on
        ''' this having run before it copies B02 authentication into the result.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            RaiseEvent NextProgress(100)
            ' Backup Before
            Me.m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

            'Authentication Data
            Dim trAuth As DataObjectV422.Device.CAuthentication
            ' Copy Data for Target
            ' Force Authentication Counter = True
            If Not Me.m_CanRestoreAuthCounter Then
                ' The B02 authentication copy above is taken before these flags are set. The flags
                ' are set on that copy.
                trAuth = m_targetDevice.DeviceDataB02.Authentication
                ' Flagged entries are gathered into a new collection, which is then copied back
                ' into trAuth.
                Dim trNewUserCollection As New DataObjectV422.Device.UserAuth.CUserInfoCollection
                Dim trUser As DataObjectV422.Device.UserAuth.CUserInfo
                For Each trUser In trAuth.UserCollection
                    trUser.ExecuteCounterClear = True
                    trNewUserCollection.Add(trUser)
                Next
                ' Example: 3 users give 3 flagged entries copied back. With 0 users the count
                ' check leaves the existing empty collection in place.
                If 0 < trNewUserCollection.Count Then
                    trAuth.UserCollection = trNewUserCollection.Copy
                End If


                ' Tracks go through the same flag, gather and copy-back steps as users.
                Dim trNewTrackCollection As New DataObjectV422.Device.UserAuth.CTrackInfoCollection
                Dim trTrack As DataObjectV422.Device.UserAuth.CTrackInfo
                For Each trTrack In trAuth.TrackCollection
                    trTrack.ExecuteCounterClear = True
                    trNewTrackCollection.Add(trTrack)
                Next
                If 0 < trNewTrackCollection.Count Then
                    trAuth.TrackCollection = trNewTrackCollection.Copy
                End If
                trAuth = Nothing
            End If

            ' Runs whatever the counter flag is, so B02 gets DeviceData's refer-licence setting,
            ' which Execute then copies into the result.
            If Me.m_CanRestoreReferLicence Then
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
            End If

            ' The mode is read from the rebuilt B02 authentication. None keeps both collections,
            ' while UserAuth empties the user collection after any counter flags have been set.
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                Case DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    'NOP
                Case DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            End Select
            'finish
            Return True
        End Function
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    End Class
End Namespace
