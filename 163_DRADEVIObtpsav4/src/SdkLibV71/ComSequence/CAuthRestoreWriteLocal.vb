' Restores saved authentication settings into a device object locally; no device communication
' appears here. Execute snapshots the target's DeviceDataB02 and its VLAN counterpart.
' WriteDeviceInfo then overwrites the target's B02 authentication with that of DeviceData,
' optionally flags user and track counters for clearing, optionally carries over the refer-licence
' setting, and empties whichever collection the authentication mode does not use. Execute then
' builds the result device from the snapshot plus the rewritten authentication. Progress is
' reported as 10 then 100, TakEnd fires once per call, and callers read Device and ExecuteResult
' afterwards.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.SdkLibV71

Namespace SdkLibV71.ComSequence
    Public Class CAuthRestoreWriteLocal
        Inherits DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence.CSdkSequence
        Implements DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence.IComExecutable

        ''' <summary>
        ''' Output of Execute; it stays as it was if Execute exits early because no target device
        ''' was given.
        ''' </summary>
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice        'Reuslt
        Private m_CryptoKey As String = ""

        ''' <summary>
        ''' When False, WriteDeviceInfo sets ExecuteCounterClear on each restored user, and also on
        ''' each track outside the VLAN section.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' When True, the refer-licence setting is copied from DeviceData into B02 and then into
        ''' the result's DeviceData.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>
        ''' False until WriteDeviceInfo has run, and left False when the target is Nothing.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False

        Private m_Parent As System.Windows.Forms.Form
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public 'Ver.7.0 Add

        ''' <summary>
        ''' Only stores the arguments; no work happens until Execute is called. The log and data
        ''' folders are handed to CSdkSequence.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, _
                                ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean _
                                , ByVal _CanRestoreUserAuthData As Boolean)        'Constructor
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub

        ''' <summary>
        ''' Holds the result built by Execute, not the target passed to the constructor.
        ''' </summary>
        Public Property [Device]() As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice Implements IComExecutable.Device    'Reuslt Property
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice)
                m_ResultDevice = Value
            End Set
        End Property


        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property


        Public Sub Execute() Implements IComExecutable.Execute      'Convenient Program!!
            ' Pumps pending UI messages before the progress handlers run.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)
            ' Without a target there is nothing to restore. ExecuteResult is set to False and
            ' TakEnd still fires, so listeners are not left waiting.
            If (Me.m_targetDevice Is Nothing) Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            m_ResultDevice = m_targetDevice.Copy()

            m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR        'ErrReset
            ' The snapshot must be taken before WriteDeviceInfo, which replaces
            ' DeviceDataB02.Authentication on the target. The result below combines these
            ' pre-write settings with the post-write authentication.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy()        'v1.47 add

            ' WriteDeviceInfo returns True on every path, so the block below runs whenever a
            ' target exists.
            m_ExecuteResult = WriteDeviceInfo()

            If (m_ExecuteResult) Then
                With m_ResultDevice
                    ' DeviceDataB01 keeps the whole snapshot, its old authentication included.
                    ' DeviceData and DeviceDataB02 take the snapshot's other settings together
                    ' with the rewritten authentication.
                    .DeviceDataB01 = m_BeforeDeviceData.Copy()
                    .DeviceData = m_BeforeDeviceData.Copy()
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                    If (m_CanRestoreReferLicence) Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    End If

                    ' B02 is copied from DeviceData after the licence step, so both hold the same
                    ' values.
                    .DeviceDataB02 = .DeviceData.Copy()

                    ' The VLAN sections follow the same pattern, but the VLAN refer-licence
                    ' setting is not touched.
                    If (m_targetDevice.IsVLANEnable) Then
                        'v1.47 Add
                        .DeviceDataB01VLAN = m_BeforeDeviceDataVLAN.Copy()
                        .DeviceDataVLAN = m_BeforeDeviceDataVLAN.Copy()
                        .DeviceDataVLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy()

                        .DeviceDataB02VLAN = .DeviceDataVLAN.Copy()
                    End If

                End With
            End If

            RaiseEvent TakEnd()
        End Sub
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo 'Latest ErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' CInt throws an InvalidCastException when faultcode holds text that is not a
                ' number.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail     'OpenAPI Err
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal value As String)
                m_LastErrorApi = value
            End Set
        End Property
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger has been created.
                If (Me.myLogger Is Nothing) Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property

        Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' Raised at the end of every Execute call, including the early exit with no target.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd  'ComplitedAllExeProcess


        ''' <summary>
        ''' Rebuilds the target device's DeviceDataB02 authentication from DeviceData and always
        ''' returns True. It raises NextProgress(100) itself, and Execute relies on this for its
        ''' final progress report.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            ' Authentication is replaced first so that the counter flags and collection clearing
            ' below act on the new B02 copy rather than on DeviceData.
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()

            If Not m_CanRestoreAuthCounter Then
                ' The counter-clear flags are set on the DeviceDataB02 collections copied from
                ' DeviceData above.
                Dim myAuth As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CAuthentication = Me.m_targetDevice.DeviceDataB02.Authentication

                'User
                Dim userCollection As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection
                ' Each entry is flagged in place and gathered into a new collection. With an empty
                ' source, the count test skips the reassignment and the existing empty collection
                ' stays.
                For Each user As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In myAuth.UserCollection
                    user.ExecuteCounterClear = True
                    userCollection.Add(user)
                Next
                If (0 < userCollection.Count) Then
                    myAuth.UserCollection = userCollection.Copy
                End If

                'Track
                Dim trackCollection As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection
                For Each user As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo In myAuth.TrackCollection
                    user.ExecuteCounterClear = True
                    trackCollection.Add(user)
                Next
                If (0 < trackCollection.Count) Then
                    myAuth.TrackCollection = trackCollection.Copy
                End If

            End If
            If (m_CanRestoreReferLicence) Then
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
            End If

            '認証の切り替えによりCollectionをクリアする
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                ' Example: DeviceData held 4 users and 2 tracks in TrackAccount mode, so B02 ends
                ' with 0 users and 2 tracks. UserAuth would leave 4 users and 0 tracks, and a mode
                ' not listed here keeps both.
                Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
                Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    'Nothing
            End Select

            ' VLAN data is handled only when the target reports VLAN enabled, and only its users
            ' receive the counter-clear flag.
            If (m_targetDevice.IsVLANEnable) Then
                'VLAN有効時
                m_targetDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataVLAN.Authentication.Copy()

                If Not m_CanRestoreAuthCounter Then
                    'VLAN有効&&カウンタ復元しない
                    Dim myAuth As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CAuthentication = Me.m_targetDevice.DeviceDataB02VLAN.Authentication

                    'User
                    Dim userCollection As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection
                    For Each user As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In myAuth.UserCollection
                        user.ExecuteCounterClear = True
                        userCollection.Add(user)
                    Next
                    If (0 < userCollection.Count) Then
                        myAuth.UserCollection = userCollection.Copy()
                    End If

                End If

                ' Applies the same mode rule as the main section to the VLAN authentication.
                Select Case m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                        'なにもしない
                        Exit Select
                    Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()     'v1.99
                        Exit Select
                    Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                        m_targetDevice.DeviceDataB02VLAN.Authentication.TrackCollection.Clear()    'v1.99
                        Exit Select
                End Select

            End If

            ' Progress jumps from Execute's 10 straight to 100, with no steps in between.
            RaiseEvent NextProgress(100)
            Return True
        End Function

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice  'GetDevice
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption 'Ver.7.0 Add
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
    End Class
End Namespace
