' Applies a change of authentication mode to a device's in-memory data, without a device
' connection in the shown code. Execute snapshots the target's B02 data, then calls
' WriteDeviceInfo. WriteDeviceInfo may rewrite track entries, copies the current authentication
' into B02 and clears collections according to the simple authentication mode. On success, Execute
' builds the result device from that snapshot plus the new authentication. Callers follow progress
' through NextProgress and completion through TakEnd, then read Device and ExecuteResult.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV34.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.Common.v1.Interface
Imports DRADEVIO.bt.psa.v4.SdkLibV34.SoapClient
Imports DRADEVIO.bt.psa.v4.DataConvertV34.Plugin

Namespace SdkLibV34.ComSequence
Public Class CChangeAuthModeWriteLocal
    Inherits CSdkSequence
    Implements IComExecutable

    Public Event OnProgress(ByVal percentage As Integer)
    ''' <summary>
    ''' Device handed back through the Device property; Execute sets it from a copy of the target
    ''' taken before any write.
    ''' </summary>
    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String
    ''' <summary>
    ''' Stays False when the target is Nothing or WriteDeviceInfo fails.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Form that progressSuspend and progressResume disable and re-enable; it must be set through
    ''' Parent before either is called.
    ''' </summary>
    Private m_Parent As Form
    ''' <summary>
    ''' Old mode comes from DeviceDataB02 and new mode from DeviceData, so this must run before
    ''' WriteDeviceInfo overwrites DeviceDataB02.Authentication.
    ''' </summary>
    Private Sub convertTrackData(ByVal device As CDevice)
        Dim isSeetingChanged As Boolean = False
        Dim Old_AuthMode As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting.ETrackModeSimple
        Dim New_AuthMode As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting.ETrackModeSimple
        '将背景信息NVRAM，导出设备信息，userPIR进行对比，如果不一致则替换User信息
        '对比项为，簿记信息中Track信息、导出Nvram信息中Track信息、联机情况下从当前设备获取Track.
        '定义CF为NVRAM中的SimpleAuthenticate 
        '定义PIR为UserPIR中的SimpleAuthenticate 
        '定义TMG为本体中的SimpleAuthenticate 
        '当满足CF是SimpleAuthenticateID[3]并且PIR（或者TMG）是SimpleAuthenticatePassword[2]时,Track信息用PIR（或者TMG）中的password 
        '替换UserPIR（或者TMG）中的Name,同时Info设置为Name 
        '当满足CF是SimpleAuthenticatePassword[2]并且PIR（或者TMG）是SimpleAuthenticateID[3]时,Track信息用PIR（或者TMG）中的Name 
        '替换UserPIR（或者TMG）中的Password 
        '簿记就都以TMG为准,同时Info设置为Name（请参考LightSet定义）
        Old_AuthMode = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        New_AuthMode = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
        ' Only a switch between Account and Password counts as a change; any other pair, including
        ' an unchanged mode, leaves the tracks as they are.
        If Old_AuthMode = DataObjectV34.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account AndAlso _
            New_AuthMode = DataObjectV34.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
            isSeetingChanged = True
        ElseIf Old_AuthMode = DataObjectV34.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password AndAlso _
            New_AuthMode = DataObjectV34.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
            isSeetingChanged = True
        End If

        If isSeetingChanged = False Then
            Exit Sub
        End If

        Dim ListTrack As DataObjectV34.Device.UserAuth.CTrackInfoCollection
        ListTrack = device.DeviceData.Authentication.TrackCollection()
        Dim iIdx As Integer
        For iIdx = 0 To ListTrack.Count - 1
            ' Example: a track with name "A" and password "123". Switching to Account gives name
            ' "123" and empty info. Switching to Password gives password "A" and info "A".
            If New_AuthMode = DataObjectV34.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
                'Track信息用PIR（或者TMG）中的password 
                '替换UserPIR（或者TMG）中的Name。
                ListTrack(iIdx).TrackSetting.TrackName = ListTrack(iIdx).TrackSetting.TrackPassword
                'Info设置为Name 
                ListTrack(iIdx).TrackSetting.TrackInfo = ""
            Else
                '替换UserPIR（或者TMG）中的Password 
                ListTrack(iIdx).TrackSetting.TrackPassword = ListTrack(iIdx).TrackSetting.TrackName
                'Info设置为Name 
                ListTrack(iIdx).TrackSetting.TrackInfo = ListTrack(iIdx).TrackSetting.TrackName
            End If
        Next
    End Sub
    ''' <summary>
    ''' Folders go to the base sequence; the target device is kept by reference and is changed in
    ''' place by WriteDeviceInfo.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, _
                    ByVal _LogFolder As String, _
                    ByVal _DataFolder As String, _
                    ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice
    End Sub
    Public Sub Execute() Implements IComExecutable.Execute
        ' Lets the UI handle pending messages before the first progress event.
        Application.DoEvents()
        RaiseEvent NextProgress(10.0)

        ' With no target, the sequence ends at once and Device keeps whatever value it had before.
        If Me.m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If

        'B01のデータを、実データにコピーする。
        m_ResultDevice = m_targetDevice.Copy
        ' Snapshot of B02 before WriteDeviceInfo replaces its Authentication; the success branch
        ' needs this pre-write state.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy

        'デバイスデータを書き込む
        m_ExecuteResult = WriteDeviceInfo()

        If m_ExecuteResult = True Then
            ' The result's B01 and DeviceData both become the pre-write B02 data. Only the
            ' authentication is then replaced by the new B02 authentication, and B02 is made equal
            ' to that combined data.
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
        End If

        RaiseEvent TakEnd()
    End Sub
    Public Function WriteDeviceInfo() As Boolean
        Dim bRet As Boolean = False
        Dim m_sFuncName As String = ""

        ' Cleared on every call, so an earlier error is not reported after a successful write.
        LastError = ESDKLIBERROR.NO_ERROR

        RaiseEvent NextProgress(100.0)

        Try
            ' Track entries are converted only when the base check isTrackManagementOn passes for
            ' both the stored B02 settings and the current settings.
            If Me.isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) _
             AndAlso Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                Me.convertTrackData(m_targetDevice)
            End If
            ' Runs after the conversion, so B02 receives the converted track entries.
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy
            ' UserAuth clears nothing. MiddleServer clears the users in B02, and UserAuthAndTrack
            ' clears its tracks. Any other mode leaves both collections.
            Select Case (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode)
                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    '请求16924未修改
                    '利用Nvram导出,B01为NVRAM数据,PD02为实体数据,			NvramB01和实体PD02都清除userPIR，
                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer, _
                     DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                    '利用Nvram导出,B01为NVRAM数据,PD02为实体数据,			NvramB01和实体PD02都清除userPIR，

                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select

            Return True

        Catch ex As Exception
            '失败 
            Exit Try
        Finally
            Try

            Catch ex As Exception

            End Try
        End Try
        ' Reached only when an exception was caught, so the result is False.
        Return bRet

    End Function
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As Form)
            m_Parent = value
        End Set
    End Property
    Public Event PauseProgress(ByVal [resume] As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' The fault code is stored as text; CInt throws if it is not numeric.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property

    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property

    Public Event NextProgress(ByVal progress As Double) Implements IComExecutable.NextProgress

    ''' <summary>
    ''' True as soon as the CommonFunc, Copier or Printer load settings, checked in that order, ask
    ''' to load from the machine.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
        If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.CommonFunc) = True Then
            Return True
        End If

        If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Copier) = True Then
            Return True
        End If

        If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Printer) = True Then
            Return True
        End If

        Return False
    End Function
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                      ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean

        ' A function counts only when its load is enabled and its option is FromMachine.
        Dim LoadConfig As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If LoadConfig.DoLoad = True AndAlso LoadConfig.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromMachine Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Pauses progress before disabling the parent; progressResume re-enables the parent first and
    ''' then resumes, the reverse order.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub
    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Without a logger, an empty name is returned.
            If Me.myLogger Is Nothing Then
                Return ""
            End If
            Return Me.myLogger.FileName
        End Get
    End Property

End Class
End Namespace
