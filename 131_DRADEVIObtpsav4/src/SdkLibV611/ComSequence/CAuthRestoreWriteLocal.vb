' Builds the data for a local authentication restore. The caller constructs the class with the
' target device and the restore flags, then calls Execute. Execute snapshots the target's
' DeviceDataB02, lets WriteDeviceInfo rewrite the authentication in that same B02 on
' m_targetDevice, and then assembles m_ResultDevice from the snapshot plus the rewritten
' authentication. NextProgress reports 10 at the start and 100 inside WriteDeviceInfo. TakEnd is
' raised on every exit of Execute, after which ExecuteResult and Device hold the outcome.
Option Explicit On 
Imports System.Linq

Imports System

Imports DRADEVIO.bt.psa.v4.SdkLibV611.ComExecutable

Namespace SdkLibV611.ComSequence
    Public Class CAuthRestoreWriteLocal
        Inherits DRADEVIO.bt.psa.v4.SdkLibV611.ComSequence.CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Copy of the target built by Execute and exposed through Device; it stays Nothing until
        ''' Execute gets past its null check, unless a caller sets Device directly.
        ''' </summary>
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
        Private m_CryptoKey As String = ""
        Private m_CanRestoreAuthCounter As Boolean = False
        Private m_CanRestoreReferLicence As Boolean = False
        Private m_ExecuteResult As Boolean = False
        Private m_Parent As System.Windows.Forms.Form
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

        Public Event NextProgress(ByVal Value As Double) Implements IComExecutable.NextProgress
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' Only stores the arguments, with the log and data folders going to the base sequence; no
        ''' device data is touched until Execute runs.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub

      Public Property Device() As DataObjectV611.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV611.CDevice)
                m_ResultDevice = value
            End Set
        End Property
        '2016.0829 start   XCD0083-001
        Public Property DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return MyBase.m_DeviceManagementInfo
            End Get
            Set(value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                MyBase.m_DeviceManagementInfo = value
            End Set
        End Property
        '2016.0829  end   XCD0083-001

        ''' <summary>
        ''' Setting情報を作成し上書き保存する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Pumps pending window messages before the work starts, so the UI can respond while
            ' the sequence runs.
            System.Windows.Forms.Application.DoEvents()      ' íÜíffÇ≈Ç´ÇÈÇÊÇ§Ç…ÇµÇƒÇ®Ç≠
            RaiseEvent NextProgress(10)
            ' With no target, ExecuteResult becomes False and TakEnd is still raised, so listeners
            ' waiting for the end are released; Device keeps its previous value.
            If m_targetDevice Is Nothing = True Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If
            ' The copy is taken before WriteDeviceInfo changes the target, so it starts from the
            ' unmodified device; its data sections are then replaced in the block below.
            m_ResultDevice = m_targetDevice.Copy()


            m_LastError = ESDKLIBERROR.NO_ERROR
            ' Snapshot of B02 before WriteDeviceInfo overwrites its authentication; it becomes
            ' both DeviceDataB01 and the base of DeviceData in the result.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_ExecuteResult = WriteDeviceInfo()

            ' scheduleãLâØêîÉèÅ[ÉNÇçÌèúÇµÇ»Ç¢
            If m_ExecuteResult = True Then
                ' The result keeps the pre-write snapshot for everything except authentication,
                ' and except the refer-licence setting when restoring it is allowed. Those parts
                ' come from the B02 that WriteDeviceInfo just rewrote.
                With m_ResultDevice
                    .DeviceDataB01 = m_BeforeDeviceData.Copy
                    .DeviceData = m_BeforeDeviceData.Copy
                    ' Taking authentication from the rewritten B02 carries the counter-clear flags
                    ' and the mode-based list clearing into the result. For example, with mode
                    ' TrackAccount, 3 users and 2 tracks, and counter restore off, the result has
                    ' 0 users and 2 tracks, each with ExecuteCounterClear set.
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    If m_CanRestoreReferLicence = True Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    ' B02 ends up equal to DeviceData, while B01 keeps the untouched snapshot.
                    .DeviceDataB02 = .DeviceData.Copy
                End With
            End If
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Execute ÇÃènÇ‹ÇÍÇ™ê≥èÌèIóπÇµÇΩÇ©Ç‘Ç¡Ç¢Ç…èëÇ´èoÇ∑à◊ÇÃÉvÉçÉpÉeÉB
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
        ''' ÉGÉâÅ[ÉRÅ[Éh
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

        ''' <summary>
        ''' çÈç€ÇÃÉèÅ[ÉNÉGÉâÅ[èÓïÒ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is converted with CInt on read, and the setter writes the integer
                ' back into m_Fault.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = Value
            End Set
        End Property

        ''' <summary>
        ''' çÈç€ÇÃèÓïÒï••‚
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

        ''' <summary>
        ''' ÉçÉOÉtÉ@ÉCÉãÉpÉX
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty string stands for the case where no logger was created.
                If MyBase.myLogger Is Nothing = True Then
                    Return ""
                Else
                    Return MyBase.myLogger.FileName
                End If
            End Get
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        Public Function WriteDeviceInfo() As Boolean

            ' Progress jumps straight to 100 before any work is done; Execute has already reported
            ' 10.
            RaiseEvent NextProgress(Convert.ToDouble(100))

            ' Works on m_targetDevice itself. Authentication is first copied from DeviceData into
            ' B02, so every later step acts on the DeviceData authentication and discards what B02
            ' held before.
            With m_targetDevice
                '2016.0924 start   XCD0090-002-001
                .DeviceDataB02.Authentication = .DeviceData.Authentication.Copy
                '2016.0924  end   XCD0090-002-001
                ' îFèÿâÒêîÇÃèëÇ´çûÇ›éwéËÇ™Ç»Ç¢èÍçáÇÕ0ÉNÉäÉAÇ∑ÇÈ
                If m_CanRestoreAuthCounter = False Then
                    ' When counters may not be restored, every user and track entry in
                    ' DeviceDataB02.Authentication is flagged so its usage counter is cleared. This
                    ' happens after B02 has taken its authentication from DeviceData above.
                    With .DeviceDataB02.Authentication
                        ' Rebuilds the collection from the same user objects after flagging them,
                        ' then stores a copy of the rebuilt list back into the authentication.
                        Dim userList = New DataObjectV611.Device.UserAuth.CUserInfoCollection
                        For Each usr As DataObjectV611.Device.UserAuth.CUserInfo In .UserCollection
                            usr.ExecuteCounterClear = True
                            userList.Add(usr)
                        Next
                        ' For an empty user list, the existing collection is left as it is rather
                        ' than being replaced.
                        If 0 < userList.Count Then
                            .UserCollection = userList.Copy
                        End If
                        Dim trackList = New DataObjectV611.Device.UserAuth.CTrackInfoCollection
                        For Each track As DataObjectV611.Device.UserAuth.CTrackInfo In .TrackCollection
                            track.ExecuteCounterClear = True
                            trackList.Add(track)
                        Next
                        ' Same rule for tracks: a copy replaces the collection only when at least
                        ' one track was flagged.
                        If 0 < trackList.Count Then
                            .TrackCollection = trackList.Copy
                        End If
                    End With
                End If

                ' The refer-licence setting follows the DeviceData value only when the flag allows
                ' it; otherwise B02 keeps its own setting.
                If m_CanRestoreReferLicence = True Then
                    .DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                End If
                ' The simple authentication mode decides which list survives. Track-based modes
                ' drop all users and UserAuth drops all tracks, while None and any other value
                ' keep both lists.
                Select Case .DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case DataObjectV611.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                        ' None
                    Case DataObjectV611.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount,
                        DataObjectV611.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        'ÇÒÉâÅ[Éhñ≥ÇµÇ»ÇÁÉäÉXÉgÇ™Ç»Ç¢ÅB
                        .DeviceDataB02.Authentication.UserCollection.Clear()
                    Case DataObjectV611.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                        .DeviceDataB02.Authentication.TrackCollection.Clear()
                End Select
            End With
            ' Every path returns True, so once the target is non-null, Execute always reaches its
            ' result-building branch.
            Return True

        End Function

        ''' <summary>
        ''' Write-only; the value is kept in myBoxDeleteOption, which starts as E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
            Set(value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
    End Class

End Namespace
