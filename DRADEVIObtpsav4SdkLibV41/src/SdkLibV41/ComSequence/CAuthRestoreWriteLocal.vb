' Prepares a device object for an authentication restore entirely in memory, without sending any
' request to the device. Execute snapshots the target's DeviceDataB02 and calls WriteDeviceInfo.
' WriteDeviceInfo moves the authentication, and optionally the licence-reference setting, from
' DeviceData into DeviceDataB02 and trims it to the active simple authentication mode. Execute
' then assembles the result device from the snapshot plus the updated authentication. Progress and
' completion go out through the IComExecutable events, with TakEnd raised whether or not a target
' was supplied, so ExecuteResult and Device are read after TakEnd.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComHelper
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.SdkLibV41.COpenAPIHelper


Namespace SdkLibV41.ComSequence

    ''' <summary>
    ''' Device Info Write sequence
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthRestoreWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable


#Region "Field"
        ''' <summary>Result device object</summary>
        Private m_ResultDevice As CDevice

        Private m_CryptoKey As String = ""

        ''' <summary>
        ''' When False, WriteDeviceInfo sets ExecuteCounterClear to the text "True" on every user
        ''' and track in DeviceDataB02.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' When True, ReferLicenceSetting is copied from DeviceData into DeviceDataB02 and then
        ''' again into the result device's DeviceData.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>
        ''' Stays False when Execute finds no target; otherwise it holds WriteDeviceInfo's return
        ''' value.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False

        Private m_Parent As System.Windows.Forms.Form

        Private m_CanRestoreAuthDevice As Boolean = False

        Private m_CanRestoreUserAuthData As Boolean = False

#End Region
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <param name="_TargetDevice">Target Device object</param>
        ''' <param name="_LogFolder">Log folder</param>
        ''' <param name="_DataFolder">Data folder</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _CanRestoreAuthCounter As Boolean, _
                       ByVal _CanRestoreReferLicence As Boolean, _
                       ByVal _CanRestoreAuthDevice As Boolean, _
                       ByVal _CanRestoreUserAuthData As Boolean)
            ' The base constructor takes the log and data folders; m_targetDevice is inherited
            ' from CSdkSequence and is set here, and Execute does no work unless it is
            ' non-Nothing.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub


        ''' <summary>
        ''' Get write result device object
        ''' </summary>
        ''' <value></value>
        ''' <returns>Result device object</returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Holds the copy Execute takes of the target; on success Execute replaces its
                ' device data with the assembled restore result.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        '---------------------------------------------------------------------------------
        ' MODIFY 2014-02-26 -----------------------------------------------------START
        ' Purpose: Implements to care performance equipment.
        '   Wave:  新型コピー対応
        '   TASK:  機器情報一覧を開いたままポーリングを実行すると
        '          オブジェクトリファレンスエラーが発生するが、本来必要の無い取得をおこなっている
        '  社内No: TASK_PG_9
        ' Reason: To care the polling info in equipment performance.
        '         This information is unnecessary in this logic.
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property
        ' MODIFY 2014-02-26 -----------------------------------------------------END
        '---------------------------------------------------------------------------------

        ''' <summary>
        ''' Start device info write operation
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            '---------------------------------------------------------------------------------
            ' MODIFY 2014-03-07 -----------------------------------------------------START
            ' Purpose: Implements to acceleration.
            System.Windows.Forms.Application.DoEvents()
            ' MODIFY 2014-03-07 -----------------------------------------------------END
            '---------------------------------------------------------------------------------


            RaiseEvent NextProgress(10)

            ' Error check
            If m_targetDevice Is Nothing Then
                ' A missing target ends the sequence at once with a False result, but TakEnd is
                ' still raised so listeners get the completion event.
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If



            ' Initialize
            m_ResultDevice = m_targetDevice.Copy

            ' Cleared before the write so that an error value left by an earlier run does not
            ' carry over into this one.
            LastErrorInfo = CSdkSequence.ESDKLIBERROR.NO_ERROR

            ' Device data backup
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy


            ' Write through
            m_ExecuteResult = Me.WriteDeviceInfo

            ' The DeviceDataB02 snapshot was taken before WriteDeviceInfo changed it, so
            ' DeviceDataB01 keeps the pre-restore state. DeviceData starts from that same state
            ' and is then overlaid with the new authentication.
            If m_ExecuteResult = True Then
                With Me.m_ResultDevice
                    .DeviceDataB01 = Me.m_BeforeDeviceData.Copy
                    .DeviceData = Me.m_BeforeDeviceData.Copy

                    '--------------------------------------------
                    ' Add 2017-04-20
                    .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                    '--------------------------------------------
                    If Me.m_CanRestoreReferLicence = True Then
                        ' Read from the target's DeviceDataB02, where WriteDeviceInfo has already
                        ' placed DeviceData's licence-reference setting when this flag is on.
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    ' Assigned last so that DeviceDataB02 mirrors DeviceData, including the
                    ' authentication and licence overlays made just above.
                    .DeviceDataB02 = .DeviceData.Copy

                End With
            End If

            ' End of this operation
            RaiseEvent TakEnd()
        End Sub


        ''' <summary>
        ''' Get write operation result
        ''' </summary>
        ''' <value></value>
        ''' <returns>Success:True Failed:False</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property


#Region "Error Information"
        ''' <summary>
        ''' Last error information that Set in Sequence By User.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' Last error information. This is Error Number That Set by SDK API.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is stored as a string on m_Fault, so the getter converts it with
                ' CInt; a non-numeric code throws InvalidCastException, and the setter stores the
                ' number as text.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property


        ''' <summary>
        ''' Last error information that Set by OpenAPI. Sequence Only Add Information. But not Define Error Number
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal value As String)
                m_LastErrorApi = value
            End Set
        End Property
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string rather than Nothing when no logger has been created.
                If Me.myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property
#End Region

#Region " Event "
        Public Event NextProgress(ByVal Position As Double) Implements IComExecutable.NextProgress
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        Public Event PauseProgress(ByVal pause As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

#End Region

#Region "Running Device Data write "

        ''' <summary>
        ''' Write Running Device Data.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean

            Dim newTrackInfoList As CTrackInfoCollection
            Dim newUserInfoList As CUserInfoCollection
            Dim newUserInfo As CUserInfo
            Dim newTrackInfo As CTrackInfo

            ' Progress
            RaiseEvent NextProgress(100)

            ' update b02
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

            ' Runs on DeviceDataB02 after its authentication was replaced from DeviceData, so the
            ' flags land on the data being restored. Each user and track object is flagged in
            ' place and gathered into a new list. That list is assigned only when it has entries,
            ' so an empty collection is left as it was.
            If m_CanRestoreAuthCounter = False Then


                ' create user list
                With m_targetDevice.DeviceDataB02.Authentication

                    newUserInfoList = New CUserInfoCollection
                    For Each newUserInfo In .UserCollection
                        newUserInfo.ExecuteCounterClear = CStr(True)
                        newUserInfoList.Add(newUserInfo)
                    Next

                    If 0 < newUserInfoList.Count Then
                        .UserCollection = newUserInfoList.Copy
                    End If


                    ' create track list
                    newTrackInfoList = New CTrackInfoCollection
                    For Each newTrackInfo In .TrackCollection
                        newTrackInfo.ExecuteCounterClear = CStr(True)
                        newTrackInfoList.Add(newTrackInfo)
                    Next

                    If 0 < newTrackInfoList.Count Then
                        .TrackCollection = newTrackInfoList.Copy
                    End If

                End With
            End If

            ' Only with the caller's permission does DeviceDataB02 take DeviceData's
            ' licence-reference setting; otherwise it keeps its own.
            If m_CanRestoreReferLicence = True Then
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
            End If

            ' clear
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                ' With no simple authentication mode, both the user and the track collections are
                ' kept as they are.
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.None

                ' Track-only modes drop the user list; for example, TrackAccount with 3 users and
                ' 5 tracks ends with 0 users and 5 tracks.
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    '-----------------------------------------------
                    ' ADD START 2017-03-21
                    '-----------------------------------------------
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

                ' User authentication keeps the users and drops the track list instead.
                Case DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    '-----------------------------------------------
                    ' 2017-03-21
                    '-----------------------------------------------
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select

            ' Every path through this method returns True, so once a target exists Execute always
            ' builds the result device.
            Return True


        End Function

#End Region


#Region "Event"
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
#End Region

    End Class


End Namespace
