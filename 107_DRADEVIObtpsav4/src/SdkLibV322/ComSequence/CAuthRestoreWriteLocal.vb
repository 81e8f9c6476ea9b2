' Restores a device's saved authentication data. Execute copies the target device into a result
' device, snapshots the target's DeviceDataB02, then calls WriteDeviceInfo. WriteDeviceInfo edits
' the target in place: it copies DeviceData's authentication into DeviceDataB02, marks counters
' for clearing unless counters are restored, optionally copies the licence setting, and trims user
' lists by authentication mode. On success, Execute builds the result device's data from the
' snapshot plus that new authentication. Progress goes out through NextProgress, and TakEnd is
' raised on every path out of Execute.
Namespace SdkLibV322.ComSequence
''' <summary>
''' 認証情報復元(書き込み)機能クラス
''' </summary>
Public Class CAuthRestoreWriteLocal

    Inherits CSdkSequence
    Implements IComExecutable

    ''' <summary>
    ''' Built by Execute as a copy of the target; it stays Nothing until then unless set through
    ''' Device.
    ''' </summary>
    Private m_ResultDevice As v4.DataObjectV322.CDevice

    Private m_CryptoKey As String = ""

    ''' <summary>
    ''' When False, WriteDeviceInfo flags every user and track entry for counter clearing.
    ''' </summary>
    Private m_CanRestoreAuthCounter As Boolean = False
    ''' <summary>
    ''' When True, the refer-licence setting is carried from DeviceData into DeviceDataB02 and then
    ''' into the result.
    ''' </summary>
    Private m_CanRestoreReferLicence As Boolean = False

    ''' <summary>
    ''' Set by Execute and read through ExecuteResult; it is False until a run succeeds.
    ''' </summary>
    Private m_ExecuteResult As Boolean = False
    Private m_Parent As System.Windows.Forms.Form
    ''' <summary>
    ''' m_targetDevice is inherited from CSdkSequence, and this constructor fills it with the device
    ''' to restore.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As v4.DataObjectV322.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice
        m_CanRestoreAuthCounter = _CanRestoreAuthCounter
        m_CanRestoreReferLicence = _CanRestoreReferLicence
    End Sub

    Public Property Device As v4.DataObjectV322.CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(value As v4.DataObjectV322.CDevice)
            m_ResultDevice = value
        End Set
    End Property

    Public Property DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    Public Sub Execute() Implements IComExecutable.Execute
        ' Handles pending window messages before the work runs, so the form can repaint.
        System.Windows.Forms.Application.DoEvents()
        ' Reports 10 here, and WriteDeviceInfo then reports 100.
        RaiseEvent NextProgress(10)
        ' With no target, the result stays False, but TakEnd is still raised so listeners finish.
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If
        m_ResultDevice = m_targetDevice.Copy()
        Me.m_LastError = ESDKLIBERROR.NO_ERROR
        ' This snapshot is taken before WriteDeviceInfo rewrites DeviceDataB02, so it keeps the
        ' settings from before the restore.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
        m_ExecuteResult = WriteDeviceInfo()

        If m_ExecuteResult = True Then
            With m_ResultDevice
                .DeviceDataB01 = m_BeforeDeviceData.Copy()
                .DeviceData = m_BeforeDeviceData.Copy()
                ' This takes the authentication that WriteDeviceInfo just placed in the target's
                ' DeviceDataB02, counter-clear flags included.
                .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                If m_CanRestoreReferLicence = True Then
                    .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                End If
                ' Sets B02 to a copy of the assembled DeviceData, so the two hold the same
                ' content.
                .DeviceDataB02 = .DeviceData.Copy()

            End With
        End If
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
        Set(value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' faultcode is kept as text, so CInt throws InvalidCastException when it is not
            ' numeric.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(value As Integer)
            m_Fault.faultcode = CStr(value)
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

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If myLogger Is Nothing Then
                ' Returns an empty name when no logger exists.
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property

    '本クラスで利用するイベントを定義
    Public Event NextProgress(ByVal Value As Double) Implements IComExecutable.NextProgress

    Public Property Parent As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(value As System.Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property

    Public Event PauseProgress(ByVal pauseFlag As Boolean) Implements IComExecutable.PauseProgress

    Public Event TakEnd() Implements IComExecutable.TakEnd

#Region "復元本処理"

    ''' <summary>
    ''' Works only on the in-memory target device and returns True when its steps finish.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean

        RaiseEvent NextProgress(100)

        ' B02 receives the authentication before the counter-clear flags below are set on
        ' it.
        m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()

        ' Each entry is flagged and gathered into a new collection, and the collection is then
        ' replaced by a copy of it.
        If m_CanRestoreAuthCounter = False Then
            With m_targetDevice.DeviceDataB02.Authentication
                Dim UiUserColl As New v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
                For Each ui As v4.DataObjectV322.Device.UserAuth.CUserInfo In .UserCollection
                    ui.ExecuteCounterClear = True
                    UiUserColl.Add(ui)
                Next
                ' An empty user list is left as it is, because the replacement only happens when
                ' at least one entry was gathered.
                If 0 < UiUserColl.Count Then
                    .UserCollection = UiUserColl.Copy
                End If

                Dim UiTrackColl As New v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
                For Each ti As v4.DataObjectV322.Device.UserAuth.CTrackInfo In .TrackCollection
                    ti.ExecuteCounterClear = True
                    UiTrackColl.Add(ti)
                Next
                ' The track list follows the same rule: if it has no entries, it is not replaced.
                If 0 < UiTrackColl.Count Then
                    .TrackCollection = UiTrackColl.Copy
                End If
            End With
        End If

        ' Execute copies this same setting again from B02 into the result device.
        If m_CanRestoreReferLicence = True Then
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
        End If

        ' UserAuthAndTrack keeps both lists. UserAuth and MiddleServer clear the user list. Any
        ' other mode keeps both lists.
        Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
            Case v4.DataObjectV322.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack

            Case v4.DataObjectV322.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, v4.DataObjectV322.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer
                m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            Case v4.DataObjectV322.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
        End Select


        Return True
    End Function

#End Region
End Class
End Namespace
