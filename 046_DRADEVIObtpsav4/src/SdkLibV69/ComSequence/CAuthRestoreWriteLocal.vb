' Prepares a device's authentication data for restore and builds an updated copy of that device as
' the result. Execute rejects a missing target, copies the target, and takes a snapshot of its
' DeviceDataB02 before WriteDeviceInfo changes it. WriteDeviceInfo moves authentication from
' DeviceData into DeviceDataB02, clears counters unless told to keep them, optionally carries the
' licence setting across, and trims the user or track lists to fit the authentication mode. On
' success, the result copy is rebuilt from the snapshot plus the prepared authentication. TakEnd
' is raised on both the failure path and the normal path.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports SDK = DRADEVIO.bt.psa.v4.DataObjectV69.Device


Namespace SdkLibV69.ComSequence
    Public Class CAuthRestoreWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable


        ''' <summary>
        ''' Holds the copy built in Execute and is exposed through Device. It stays Nothing, unless
        ''' set through Device, until Execute runs with a target.
        ''' </summary>
        Private m_ResultDevice As CDevice
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' When False, WriteDeviceInfo marks every user and track entry with ExecuteCounterClear.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' When True, ReferLicenceSetting is taken from DeviceData into DeviceDataB02 and from
        ''' there into the result device.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False
        ''' <summary>
        ''' Stays False when Execute finds no target device.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False 'ExecuteResultもっている
        Private m_Parent As System.Windows.Forms.Form
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

        ''' <summary>
        ''' Only stores the arguments. Nothing touches the device until Execute is called.
        ''' </summary>
        Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, _
                ByVal _CanRestoreAuthCounter As Boolean, _
                ByVal _CanRestoreReferLicence As Boolean, _
                ByVal _CanRestoreAuthDevice As Boolean, _
                ByVal _CanRestoreUserAuthData As Boolean)

            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice

            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData

        End Sub
        Public Property Device As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property
        Public Property DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the form process pending messages, such as repainting progress, before the work
            ' starts.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' A missing target still raises TakEnd, so a listener waiting for the end is released,
            ' and ExecuteResult reads False.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If
            ' Later edits go to this copy. WriteDeviceInfo, however, changes m_targetDevice
            ' itself.
            m_ResultDevice = m_targetDevice.Copy
            m_LastError = ESDKLIBERROR.NO_ERROR

            ' Taken before WriteDeviceInfo runs, so it keeps DeviceDataB02 as it was before the
            ' restore preparation.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_ExecuteResult = WriteDeviceInfo()

            If m_ExecuteResult = True Then
                'DB更新
                With m_ResultDevice
                    ' DeviceDataB01 and DeviceData both start from the snapshot. Only
                    ' Authentication, and the licence setting when enabled, are then replaced by
                    ' the prepared values in the target's DeviceDataB02.
                    .DeviceDataB01 = m_BeforeDeviceData.Copy
                    .DeviceData = m_BeforeDeviceData.Copy

                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    If m_CanRestoreReferLicence = True Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    ' DeviceDataB02 ends up as a copy of the merged DeviceData, so DeviceData and
                    ' DeviceDataB02 match after a successful run.
                    .DeviceDataB02 = .DeviceData.Copy


                End With
            End If

            RaiseEvent TakEnd()
        End Sub

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property


        Public Overloads Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' faultcode is kept as text, so CInt throws an InvalidCastException if it is not
                ' numeric.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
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

        Public Overloads ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string instead of failing when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                End If

                Return myLogger.FileName
            End Get
        End Property


        Event NextProgress(ByVal Progress As Double) Implements IComExecutable.NextProgress
        Public Property Parent As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        '''--------------------------------------------------------------------------------
        ''' <summary>
        '''     本体設定情報をデバイスに書込む </summary>
        ''' <returns>
        '''     True:成功, False: 失敗 </returns>
        ''' <remarks>
        ''' </remarks>
        '''--------------------------------------------------------------------------------
        Public Function WriteDeviceInfo() As Boolean
            ' Moves progress from the 10 reported at the start of Execute straight to 100.
            RaiseEvent NextProgress(100)
            'デバイスからリストアする機密ボックス就労者パスワード等を持ってくる
            m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy

            ' 認証ユーザー入力error以外の項目はそのままの値でリストアする.
            ' 認証ユーザー入力error対象項目に関しては, デバイスの項目の状態をそのままリストアするとerror状態で戻ってくるため, error項目に対応して項目状態をリセットする.
            If m_CanRestoreAuthCounter = False Then
                ' The flag is set on each entry while it is enumerated, so the existing entry
                ' objects are changed. CStr(True) stores the text "True".
                With m_targetDevice.DeviceDataB02.Authentication

                    '認証ユーザー入力error項目対応処理 UserCollection
                    Dim buf_UserColliection As SDK.UserAuth.CUserInfoCollection
                    Dim userInfo As SDK.UserAuth.CUserInfo
                    buf_UserColliection = New SDK.UserAuth.CUserInfoCollection()
                    For Each userInfo In .UserCollection
                        userInfo.ExecuteCounterClear = CStr(True)
                        Call buf_UserColliection.Add(userInfo)
                    Next
                    ' An empty collection is left as it is rather than replaced by an empty copy.
                    If 0 < buf_UserColliection.Count Then
                        .UserCollection = buf_UserColliection.Copy
                    End If

                    '認証ユーザー入力error項目対応処理 TrackCollection
                    Dim buf_TrackCollection As SDK.UserAuth.CTrackInfoCollection
                    Dim trackInfo As SDK.UserAuth.CTrackInfo
                    buf_TrackCollection = New SDK.UserAuth.CTrackInfoCollection()
                    For Each trackInfo In .TrackCollection
                        trackInfo.ExecuteCounterClear = CStr(True)
                        Call buf_TrackCollection.Add(trackInfo)
                    Next
                    If 0 < buf_TrackCollection.Count Then
                        .TrackCollection = buf_TrackCollection.Copy
                    End If


                End With
            End If

            If m_CanRestoreReferLicence = True Then
                ' Overwrites the licence setting in DeviceDataB02 with the one from DeviceData.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
            End If


            '2018/02/20 SDK単独動作時の追加修正
            '制御項目がコチラにないと単独動作時は不具合を起こす
            Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                ' The mode is read from DeviceDataB02 after its Authentication was copied from
                ' DeviceData, so it is the DeviceData mode. NONE keeps both user and track lists.
                Case SDK.UserAuth.CAuthSetting.EAuthModeSimple.NONE

                ' Either track mode keeps only track entries, so the user list is emptied.
                Case SDK.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, SDK.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                ' User authentication keeps only user entries, so the track list is emptied.
                Case SDK.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            End Select
            ' Every path through this function returns True, so Execute always rebuilds the result
            ' once a target exists.
            Return True

        End Function

        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' Write-only. It stores the chosen option in myBoxDeleteOption, which starts as E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption As CSdkSequence.EUserBoxDeleteOption
            Set(value As CSdkSequence.EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property
    End Class
End Namespace
